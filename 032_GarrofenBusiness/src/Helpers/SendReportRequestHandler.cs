/*
 * Runs a queued task that builds a stored report and delivers it either as an email attachment or
 * as an upload to an FTP or SFTP server. The report is chosen by the task, exported to Excel, CSV
 * or PDF in memory, and named after the task definition. The target value in TaakDoelWaarde is
 * read as a URL when it starts with an ftp or sftp scheme, and otherwise as a mail address. Errors
 * are caught and returned as a failed TaskResult with the full exception text.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Interfaces.Helpers;
using System.Threading;
using DevExpress.Utils;
using FluentFTP;
using System.Web;
using Renci.SshNet;

namespace Garrofen.Business.Helpers
{
    public class SendReportRequestHandler : IHandleAsync<SendReportRequest, TaskResult>
    {
        private IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IReportController _reportController;
        private readonly IEmailController _emailController;
        private readonly ISettingsController _settings;

        public SendReportRequestHandler(IUnitOfWork unitOfWork, IReportController reportController, IEmailController emailController, ISettingsController settings)
        {
            _unitOfWork = unitOfWork;
            _reportController = reportController;
            _emailController = emailController;
            _settings = settings;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }
        public async Task<TaskResult> Handle(SendReportRequest message)
        {
            try
            {
                //Problemen met de assembly Azure op de acceptatie/productie omgeving......
                AzureCompatibility.Enable = true;
                // Sets Dutch culture on the current thread before the report is built, so numbers
                // and dates in the export follow nl-NL. The thread keeps this culture after the
                // handler returns.
                Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("nl-NL", false);
                //Naam rapport opzoeken
                TaakDefinitie taakDefinitie = _unitOfWork.TaakDefinitie.FindById(message.Task.TaakDefinitieId);
                using (System.IO.MemoryStream stream = new System.IO.MemoryStream())
                {
                    using (var report = await _reportController.GetReport(message.Task.Report, null, null))
                    {
                        // The report pages are generated before any export.
                        report.CreateDocument();

                        String ext = String.Empty;
                        String contentType = null;

                        // Excel and CSV are chosen explicitly. Every other SendType falls through
                        // to PDF.
                        if (message.SendType == SendType.Excel)
                        {
                            report.ExportToXlsx(stream);
                            ext = ".xlsx";
                            contentType = "application/octet-stream";
                        }
                        else if (message.SendType == SendType.Csv)
                        {
                            report.ExportToCsv(stream);
                            ext = ".csv";
                            contentType = "text/plain";
                        }
                        else
                        {
                            report.ExportToPdf(stream);
                            ext = ".pdf";
                            contentType = "application/pdf";
                        }

                        var email = message.Task.TaakDoelWaarde;
                        var onderwerp = "Rapport '" + taakDefinitie.Naam + "' verstuurd vanuit Garrofen ";
                        string filename = taakDefinitie.Naam + ext;
                        // For one specific importing address, the subject is just the report name
                        // and the filename gets a UTC date prefix, so that "Naam.pdf" becomes
                        // "yyyyMMdd_Naam.pdf".
                        if (!String.IsNullOrEmpty(email) && email.Contains("emailimporting@oakyapp.com"))
                        {
                            onderwerp = taakDefinitie.Naam;
                            filename = DateTime.UtcNow.ToString("yyyyMMdd") + "_" + filename;
                        }

                        // The target is an upload location here. The filename puts the UTC date
                        // after the name, as in "Naam_yyyyMMdd.xlsx", which replaces any prefixed
                        // name set above.
                        if (email.StartsWith("ftp://") || email.StartsWith("sftp://"))
                        {
                            filename = taakDefinitie.Naam + "_" + DateTime.UtcNow.ToString("yyyyMMdd") + ext;
                            // Option 1. Decode the string we get from the text box
                            var uri = new Uri(email);
                            var serverAddress = uri.Host;
                            // The user info must hold "user:password". The password is
                            // URL-decoded, so characters such as ':' or '@' can be given
                            // percent-encoded.
                            var loginInfo = uri.UserInfo.Split(':');
                            var username = loginInfo[0];
                            var password = HttpUtility.UrlDecode(loginInfo[1]);
                            // The upload path is AbsolutePath followed directly by the filename,
                            // so a path of "/exports/" gives "/exports/Naam_yyyyMMdd.pdf".
                            var filepath = uri.AbsolutePath;

                            

                            // The export left the stream at its end, so it is rewound before
                            // uploading.
                            stream.Position = 0;

                            if (email.StartsWith("ftp://"))
                            {
                                using (FluentFTP.FtpClient client = new FluentFTP.FtpClient(serverAddress, username, password))
                                {
                                    client.Connect();

                                    client.Upload(stream, filepath + filename);
                                }
                            }

                            if (email.StartsWith("sftp://"))
                            {
                                // SFTP goes through SSH.NET with password login and uploads the
                                // same in-memory stream.
                                using (Renci.SshNet.SftpClient client = new Renci.SshNet.SftpClient(serverAddress, username, password))
                                {
                                    client.Connect();
                                    client.UploadFile(stream, filepath + filename);
                                }
                            }

                            // This is only reached when connecting and uploading did not throw,
                            // because failures are handled in the catch.
                            return new TaskResult
                            {
                                success = true,
                                Message = "Bestand successvol verzonden naar " + serverAddress
                            };
                        }
                        else
                        {

                            var settings = _settings.GetSettingsOnline();
                            // The mail body names the report and the UTC send date as dd-MM-yyyy.
                            // ToArray copies the whole export whatever the stream position.
                            var success = _emailController.SendMail(email, onderwerp, "Bijgaand het rapport voor " + taakDefinitie.Naam + " verstuurd op " + DateTime.UtcNow.ToString("dd-MM-yyyy"), settings.EmailAdres, settings.EmailNaam, settings.InNameOf, filename, stream.ToArray(), contentType);

                            return new TaskResult
                            {
                                success = success,
                                Message = "Mail successvol verzonden"
                            };
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                TaskResult result = new TaskResult();
                result.success = false;
                // The message carries both the short exception text and the full ToString output,
                // including the stack trace.
                result.Message = "Fout opgetreden: " + ex.Message + " (" + ex.ToString() +")";
                _logger.Error(ex.Message, ex);
                return result;
            }
        }
    }
}
