namespace ServiceController
{
    using Newtonsoft.Json;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Threading.Tasks;

    /// <summary>
    /// A Class for Redownloading Faxes
    /// </summary>
    internal class RedownloadFaxes
    {
        /// <summary>
        /// Redownload Selected Faxes
        /// </summary>
        /// <param name="userConfigFile">UserId to Redownload the Faxes for</param>
        /// <param name="startDate">The Start Date for the Fax Redownload</param>
        /// <param name="endDate">The End Date for the Fax Redownload</param>
        /// <returns>A Message that is passed back to the View</returns>
        public string DownloadFaxes(string userConfigFile, string startDate, string endDate)
        {
            string methodName = "ServiceController.DownloadFaxes";

            // Initalize the Controller Config
            Config.Init();

            string resultString;

            // Each missing input returns its own message without calling the fax service, so the
            // view shows which field was empty.
            if (string.IsNullOrEmpty(userConfigFile))
            {
                Logger.Warn(methodName, "userConfigFile is Null.");
                resultString = "Null/Empty User Config File";

                return resultString;
            }
            else if (string.IsNullOrEmpty(startDate))
            {
                Logger.Warn(methodName, "startDate is Null.");
                resultString = "Null/Empty startDate";

                return resultString;
            }
            else if (string.IsNullOrEmpty(endDate))
            {
                Logger.Warn(methodName, "endDate is Null.");
                resultString = "Null/Empty endDate";

                return resultString;
            }

            // Start the process
            Logger.Info(methodName, "Starting to reDownload faxes");

            try
            {
                // Get the Faxes from the API
                List<string> faxesToProcess = APIController.GetFaxes(userConfigFile, "received", startDate, endDate);

                // faxesToProcess is assumed non-null here; a null list would throw and be returned
                // as a "Failed" message by the catch below.
                Logger.Debug(methodName, string.Format("Processing {0} faxes for User {1}", faxesToProcess.Count, userConfigFile));

                // Go through each faxId and Send it to Process
                Parallel.ForEach(faxesToProcess, (faxId) =>
                {
                    // Create the Job JSon File
                    this.CreateInboundJobFile(userConfigFile, faxId);
                });

                // This count is the number of faxes found, not files written, since write failures
                // inside CreateInboundJobFile are not reported back.
                Logger.Info(methodName, string.Format("Successfully created {0} manual jobs for user: {1}", faxesToProcess.Count, userConfigFile));

                if (faxesToProcess.Count > 0)
                {
                    resultString = string.Format("Successfully found {0} jobs for {1} Downloading now...", faxesToProcess.Count, userConfigFile);
                }
                else
                {
                    resultString = string.Format("Successfully found {0} jobs for {1}. ", faxesToProcess.Count, userConfigFile);
                }

                return resultString;
            }
            catch (Exception ex)
            {
                Logger.Error(methodName, "Failed " + ex.Message);
                resultString = "Failed " + ex.Message;

                return resultString;
            }
        }

        /// <summary>
        /// Create a Inbound JSon File From the User and Fax ID
        /// </summary>
        /// <param name="userID">User Config File</param>
        /// <param name="faxId">FaxID to Process</param>
        private void CreateInboundJobFile(string userID, string faxId)
        {
            string filePath = string.Empty;

            try
            {
                JobConfig jobConfig = new JobConfig();
                jobConfig.direction = "INBOUND";
                jobConfig.repositoryId = faxId;
                jobConfig.userId = userID;
                // Marks the job as staff-requested so the processor can tell it from a normal
                // inbound job.
                jobConfig.manualJob = true;

                // Creating the inbox on demand lets the first job file be written even when the
                // folder does not yet exist.
                if (!System.IO.Directory.Exists(System.IO.Path.Combine(Config.InBoxLocation)))
                {
                    System.IO.Directory.CreateDirectory(System.IO.Path.Combine(Config.InBoxLocation));
                }

                // The file name comes only from the fax id, so re-fetching the same fax overwrites
                // its earlier job file rather than adding a duplicate; faxes in one call must have
                // distinct ids to get one file each.
                filePath = System.IO.Path.Combine(Config.InBoxLocation, faxId + ".0.json");
                System.IO.File.WriteAllText(filePath, JsonConvert.SerializeObject(jobConfig, Formatting.Indented));
            }
            catch (Exception ex)
            {
                // Failures are logged per fax and swallowed, so one bad write never stops the
                // other parallel writes or reaches the caller's result.
                Logger.Exception("ServiceController.CreateInboundJobFile", "Error creating job file " + filePath + ". " + ex.Message);
            }
        }
    }
}
