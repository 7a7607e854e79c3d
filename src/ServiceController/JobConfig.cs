namespace ServiceController
{
    /// <summary>
    /// All job details are stored withing this
    /// class - simple container
    /// </summary>
    public class JobConfig
    {
        /// <summary>
        /// Job repository Id
        /// </summary>
        public string repositoryId { get; set; }

        /// <summary>
        /// Owner of the job will be processed
        /// </summary>
        public string userId { get; set; }


        /// <summary>
        /// Message processing direction
        /// Can be INBOUND or OUTBOUND
        /// </summary>
        public string direction { get; set; }

        /// <summary>
        /// Did Number to use for outboundJob
        /// </summary>
        public string didNumber { get; set; }

        /// <summary>
        /// Current error message
        /// </summary>
        public string errorMessage { get; set; } = "";

        /// <summary>
        /// Number of attempts so far
        /// </summary>
        public int retries { get; set; } = 0;

        /// <summary>
        /// Can be True or False.
        /// Is true by default.
        /// </summary>
        public bool manualJob { get; set; } = true;
    }
}
