/*
 * Saves generated PDF documents to up to three stores chosen by Config.Mode: a server folder, the
 * SQL Server tables DocHeader and DocBody, and a cloud drive reached through ICloudStorageService.
 * Create writes to the server first, and the database and cloud steps then read the files that the
 * server step moved into place. Each later step runs only when the step before it returned paths.
 * HasSavedCopy checks the same stores in the same order and stops at the first non-zero answer.
 * SetPrinted, SetEmailSent, SetSigned and GetDocument work on the database alone, and most calls
 * report failure through null, false or -1 with the reason left in ErrorMessage.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Globalization;
using System.Data.SqlClient;

namespace SyleNex
{
    /// <summary>
    /// Wrapper for SyleNex services, including Google Drive. Provides multiple options to save and read documents and configurations.
    /// </summary>
    public class SyleNex
    {
        private ICloudStorageService _driveService;

        /// <summary>
        /// The current document manager configuration.
        /// </summary>
        public DocumentManagerConfig Config { get; private set; }

        /// <summary>
        /// Current error message to be retrieved after any method call.
        /// </summary>
        public string ErrorMessage { get; private set; }

        /// <summary>
        /// Creates a new instance for the document manager.
        /// </summary>
        public SyleNex(DocumentManagerConfig config)
        {
            Config = config;

            // Each text setting is trimmed once here, so the later IsNullOrEmpty checks, the '@'
            // split in _CheckCloud and the path building all see values without surrounding
            // spaces. The ?. operator keeps a null setting null instead of throwing.
            Config.AppName = Config.AppName?.Trim();
            Config.Cloud = Config.Cloud?.Trim();
            Config.CloudClientId = Config.CloudClientId?.Trim();
            Config.CloudClientSecret = Config.CloudClientSecret?.Trim();
            Config.Database = Config.Database?.Trim();
            Config.ServerPath = Config.ServerPath?.Trim();
            Config.Username = Config.Username?.Trim();

            // Only the three modes that include a cloud store get a drive service; Server,
            // ServerDatabase, Database and DoNotSave leave _driveService null.
            if (Config.Mode == PrintMode.Cloud ||
                Config.Mode == PrintMode.ServerCloud ||
                Config.Mode == PrintMode.ServerDatabaseCloud)
            {
                if(config.Cloud.Contains("@google"))
                {
                    _driveService = new GoogleDriveService(Config.AppName, Config.CloudClientId, Config.CloudClientSecret, Config.Database);
                }
            }
        }

        /// <summary>
        /// Clears cloud authentication cache. Useful on logout.
        /// </summary>
        /// <param name="database">The database connection string.</param>
        public bool ClearAuthentication(string database)
        {
            // A blank connection string returns false without touching ErrorMessage, so a caller
            // reading the message then still sees whatever an earlier call left there.
            if (string.IsNullOrWhiteSpace(database)) { return false; }

            // A fresh GoogleDriveService is built just for this call, with empty app and client
            // values, separate from _driveService. It therefore works even when the configured
            // mode created no drive service.
            GoogleDriveService drive = new GoogleDriveService("", "", "", database);
            var ok = drive.ClearAuthentication();
            ErrorMessage = drive.ErrorMessage;
            return ok;
        }

        /// <summary>
        /// Tries to find out if the current authentication state:
        /// -1: error checking authentication state
        ///  0: no saved credentials found (must authenticate)
        ///  1: saved credentials found (must refresh token)
        ///  2: saved credentials found (no refresh needed)
        /// </summary>
        public int CheckCloudAuthenticationState()
        {
            // With no drive service this returns -1 but leaves ErrorMessage unchanged, unlike the
            // path below, which copies the service's message.
            if (_driveService == null) { return -1; }

            // The service's message is copied after every call, successful or not, so ErrorMessage
            // mirrors the service's state and not an earlier call of this class.
            int state = _driveService.CheckAuthenticationState();
            ErrorMessage = _driveService.ErrorMessage;
            return state;
        }

        /// <summary>
        /// Authenticates user in the cloud service (call if CheckCloudAuthenticationState returns 0 or 1).
        /// </summary>
        public bool CloudAuthenticate()
        {
            if (_driveService == null) { return false; }

            // Both a false result and a true one copy the service's message, so callers should
            // test the returned bool and not the message.
            bool auth = _driveService.Authenticate();
            ErrorMessage = _driveService.ErrorMessage;
            return auth;
        }

        /// <summary>
        /// Verifies if the document already exists.
        /// </summary>
        /// <param name="docCode">Document unique code.</param>
        /// <param name="status">Document status according to DocCode.</param>
        /// <param name="docPath">Document relative path from server and cloud roots (without opening or ending '\'), ex: '00.000 - DocumentType\\1998\\07'.</param>
        /// <returns>0: document doesn't exist; 1: document exists; -1: error accessing server or cloud services.</returns>
        public int HasSavedCopy(string docCode, string status = "N", string docPath = "")
        {
            //---------------
            // Do not save
            //---------------
            if (Config.Mode == PrintMode.DoNotSave) { return 0; }

            //-----------------
            // Check server
            //-----------------
            if (Config.Mode != PrintMode.Database &&
                Config.Mode != PrintMode.Cloud)
            {
                // The server is checked in every mode except Database and Cloud, since DoNotSave
                // has already returned. A 1 or a -1 stops the search, so in ServerDatabaseCloud a
                // file found on the server returns 1 without querying the database, and a server
                // error hides the other stores.
                int check = _HasSavedCopyInServer(docCode, status, docPath);

                if (check != 0)
                {
                    return check;
                }
            }

            //-----------------
            // Check database
            //-----------------
            if (Config.Mode == PrintMode.Database ||
                Config.Mode == PrintMode.ServerDatabase ||
                Config.Mode == PrintMode.ServerDatabaseCloud)
            {
                // Reached only when the server check found nothing or was skipped. The database
                // check matches DocCode together with Status, so a code stored with another status
                // still counts as absent here.
                int check = _HasSavedCopyInDatabase(docCode, status);

                if (check != 0)
                {
                    return check;
                }
            }

            //-----------------
            // Check cloud
            //-----------------
            if (Config.Mode == PrintMode.Cloud ||
                Config.Mode == PrintMode.ServerCloud ||
                Config.Mode == PrintMode.ServerDatabaseCloud)
            {
                // Last store checked. Its -1 comes both from validation and from a failed
                // authentication or lookup inside _CheckCloud and the drive service.
                int check = _HasSavedCopyInCloud(docCode, status, docPath);

                if (check != 0)
                {
                    return check;
                }
            }

            //----------------------
            // All checks finished
            //----------------------
            return 0;
        }
        
        /// <summary>
        /// Creates the document and saves according to the configuration.
        /// </summary>
        /// <param name="tempFileUris">The temporary uris from PDF copies, the first page will be saved as the document itself and the optional other pages as copies.</param>
        /// <param name="docPath">Document relative path from server and cloud roots (without opening or ending '\'), ex: '00.000 - DocumentType\\1998\\07'.</param>
        /// <param name="docSeries">Document series.</param>
        /// <param name="docType">Type for the document.</param>
        /// <param name="docId">Unique document internal id.</param>
        /// <param name="docCode">Document unique code.</param>
        /// <param name="issuedAt">Issued date of the document.</param>
        /// <param name="issuedBy">Document's issuer user.</param>
        /// <param name="status">Document status according to DocCode.</param>
        /// <returns>Retuns the file name with extension on success, or null on failure.</returns>
        public string Create(string[] tempFileUris, string docPath, string docSeries, short docType, long docId, string docCode, DateTime issuedAt, string issuedBy, string status = "N")
        {
            // The message is cleared at the start so a null return can be read against this call
            // only. The early return just below leaves it empty.
            ErrorMessage = string.Empty;

            //---------------
            // Do not save
            //---------------
            if (Config.Mode == PrintMode.DoNotSave ||
                Config.Mode == PrintMode.Database ||
                Config.Mode == PrintMode.Cloud)
            {
                // Database and Cloud cannot be written alone, because both stores read the file
                // that the server step copies. These modes therefore return null like DoNotSave,
                // with no error message.
                return null;
            }

            //------------------
            // Create on server
            //------------------
            string[] fileUris = _CreateInServer(tempFileUris, docPath, docCode, status);
            // The server step moves every temporary file into place and returns the final paths;
            // the first path is the document and the rest are copies. These paths, not the
            // temporary ones, feed the next two steps.
            if (fileUris == null ||
                fileUris.Length == 0)
            {
                return null;
            }

            //----------------------
            // Create on database
            //----------------------
            if (Config.Mode == PrintMode.ServerDatabase ||
                Config.Mode == PrintMode.ServerDatabaseCloud)
            {
                // Files already moved by the server step stay in place when this step fails. A
                // repeated Create with the same code and status then stops at the server duplicate
                // check with "document already created!".
                string[] dbFileUris = _CreateInDatabase(fileUris, docType, docId, docCode, issuedAt, issuedBy, status);
                if (dbFileUris == null ||
                    dbFileUris.Length == 0)
                {
                    return null;
                }
            }
            
            //--------------------
            // Create on cloud
            //--------------------
            if (Config.Mode == PrintMode.ServerCloud ||
                Config.Mode == PrintMode.ServerDatabaseCloud)
            {
                // Only the first path is uploaded by _CreateInCloud; the copies in the _copies
                // folder stay on the server only.
                string[] cloudFileUris = _CreateInCloud(fileUris, docPath, docCode, status);
                if (cloudFileUris == null ||
                    cloudFileUris.Length == 0)
                {
                    return null;
                }
            }

            //----------------------
            // Return created doc
            //----------------------
            return fileUris[0];
        }
        
        /// <summary>
        /// Gets a document always from the database (if configured).
        /// </summary>
        /// <param name="id">The internal document id.</param>
        /// <param name="type">The internal document type.</param>
        public DocumentEntity GetDocument(long id, short type)
        {
            // Passing a null code lets _GetDocument choose the DocId and DocType query, but only
            // when both id and type are greater than zero; otherwise it falls through to the query
            // that matches DocId = 0.
            return _GetDocument(id, type, null);
        }

        /// <summary>
        /// The zero id and type make _GetDocument use the DocCode query whenever code has non-blank
        /// text. A blank code ends in the DocId = 0 query.
        /// </summary>
        public DocumentEntity GetDocument(string code)
        {
            return _GetDocument(0, 0, code);
        }

        public bool SetPrinted(string docCode, string username)
        {
            // The empty hash and signature are only written for the signed state.
            return _ChangeState(docCode, username, 'P', "", "");
        }

        /// <summary>
        /// Same update as SetPrinted, but it sets the email columns; the hash and signature
        /// arguments are again unused by the generated SQL.
        /// </summary>
        public bool SetEmailSent(string docCode, string username)
        {
            return _ChangeState(docCode, username, 'E', "", "");
        }

        /// <summary>
        /// The signed state alone writes Hash and Signature, replacing the SHA-256 hash that
        /// _CreateInDatabase stored at insert time with the value passed here.
        /// </summary>
        public bool SetSigned(string docCode, string username, string hash, string signature)
        {
            return _ChangeState(docCode, username, 'S', hash, signature);
        }

        /// <summary>
        /// Builds one UPDATE whose SET clause depends on the state letter and runs it on a new
        /// connection. Returns true when the statement ran and false with ErrorMessage set when
        /// opening or executing threw.
        /// </summary>
        private bool _ChangeState(string docCode, string username, char state, string hash, string signature)
        {
            string SQL = "UPDATE DocHeader SET ";

            // Only 'P', 'S' and 'E' are passed by the callers in this class. Any other letter
            // leaves the SET clause empty, which makes the statement fail and the method return
            // false.
            switch (state)
            {
                case 'P':
                    SQL += "IsPrinted=1, PrintedAt=GETDATE(), PrintedBy=@Username ";
                    break;

                case 'S':
                    SQL += "IsSigned=1, SignedAt=GETDATE(), SignedBy=@Username, Hash=@Hash, Signature=@Signature ";
                    break;

                case 'E':
                    SQL += "IsEmailSent=1, EmailSentAt=GETDATE(), EmailSentBy=@Username ";
                    break;
            }

            // Every row with this DocCode is updated whatever its Status. The affected row count
            // is not read, so a code that matches no row still returns true.
            SQL += "WHERE DocCode = @DocCode";

            //--------------------
            // Execute update
            //--------------------
            try
            {
                // Config.Database holds the connection string; the connection is opened and
                // disposed for this single statement.
                using (SqlConnection connection = new SqlConnection(Config.Database))
                {
                    connection.Open();

                    using (SqlCommand command = new SqlCommand(SQL, connection))
                    {
                        // All four parameters are bound for every state, even those the generated
                        // text does not reference. The sizes match the column limits used on
                        // insert, such as 16 characters for DocCode.
                        command.Parameters.Add(new SqlParameter("@DocCode", System.Data.SqlDbType.VarChar, 16)).Value = docCode;
                        command.Parameters.Add(new SqlParameter("@Username", System.Data.SqlDbType.VarChar, 32)).Value = username;
                        command.Parameters.Add(new SqlParameter("@Hash", System.Data.SqlDbType.VarChar, 512)).Value = hash;
                        // Size -1 declares the parameter as varchar(max), so the signature text
                        // has no length limit here.
                        command.Parameters.Add(new SqlParameter("@Signature", System.Data.SqlDbType.VarChar, -1)).Value = signature;

                        command.ExecuteNonQuery();
                    }
                }
            }
            catch (Exception ex)
            {
                // Connection, open and execute failures all end here, so false covers both a
                // missing server and an invalid statement.
                ErrorMessage = "error executing SQL update: " + ex.Message;
                return false;
            }

            return true;
        }

        /// <summary>
        /// Returns 1 when ServerPath\docPath\&lt;name&gt;.pdf exists, 0 when it does not, and -1
        /// with ErrorMessage set for bad settings, bad input or an I/O error. Code "AB 7/15" with
        /// status "A" gives the name "AB_7_15-A.pdf"; any other status gives "AB_7_15.pdf".
        /// </summary>
        private int _HasSavedCopyInServer(string docCode, string status, string docPath)
        {
            //---------
            // Data
            //---------
            if (string.IsNullOrEmpty(this.Config.ServerPath))
            {
                ErrorMessage = "empty serverPath";
                return -1;
            }

            // Each character of the setting is tested against the platform's invalid path
            // characters, so one bad character fails the whole check.
            if (this.Config.ServerPath.Any(c => Path.GetInvalidPathChars().Contains(c)))
            {
                ErrorMessage = "invalid serverPath";
                return -1;
            }

            if (!Directory.Exists(Config.ServerPath))
            {
                ErrorMessage = "can't access serverPath";
                return -1;
            }

            // The write probe creates and deletes a random file in ServerPath on every call, so
            // even a read-only existence check needs write permission on the folder.
            if (!_HasWriteAccessToFolder(Config.ServerPath))
            {
                ErrorMessage = "can't write to serverPath";
                return -1;
            }

            //---------
            // Doc
            //---------
            docCode = docCode?.Trim();

            if (string.IsNullOrEmpty(docCode))
            {
                ErrorMessage = "empty document code";
                return -1;
            }

            // Sixteen characters is the size of the DocCode parameters in the SQL statements, so
            // the same limit is kept for every store.
            if (docCode.Length > 16)
            {
                ErrorMessage = "invalid document code";
                return -1;
            }

            status = status?.Trim();

            if (string.IsNullOrWhiteSpace(status))
            {
                ErrorMessage = "empty status";
                return -1;
            }

            // Status must be exactly one character after trimming; only "A" changes the file name,
            // and every other letter maps to the plain ".pdf" name.
            if (status.Length != 1)
            {
                ErrorMessage = "invalid status";
                return -1;
            }

            docPath = docPath?.Trim();

            if (string.IsNullOrEmpty(docPath))
            {
                ErrorMessage = "empty docPath";
                return -1;
            }

            if (docPath.Any(c => Path.GetInvalidPathChars().Contains(c)))
            {
                ErrorMessage = "invalid docPath";
                return -1;
            }

            //--------------------------
            // Check server structure
            //--------------------------
            if (!Directory.Exists(Config.ServerPath))
            {
                ErrorMessage = "can't access document server folders";
                return -1;
            }

            // docPath is appended to ServerPath as a relative folder, as in the parameter example
            // on HasSavedCopy.
            string docFilePath = Path.Combine(Config.ServerPath, docPath);
            // Spaces and forward slashes become underscores, so "AB 7/15" turns into "AB_7_15".
            // Other characters are left as they are and fall to the file name check below.
            string docFileName = docCode.Replace(' ', '_').Replace('/', '_');

            if (status == "A")
            {
                docFileName += "-A.pdf";
            }
            else
            {
                docFileName += ".pdf";
            }

            // The test runs after the suffix is added, so only characters that come from the
            // document code can fail it.
            if (docFileName.Any(c => Path.GetInvalidFileNameChars().Contains(c)))
            {
                ErrorMessage = "invalid filename";
                return -1;
            }

            string docFileUri = Path.Combine(docFilePath, docFileName);

            try
            {
                // A present file answers 1 at once; an exception from the check is turned into -1
                // below instead of escaping.
                if (File.Exists(docFileUri))
                {
                    return 1;
                }
            }
            catch (Exception ex)
            {
                ErrorMessage = "can't check file existence! " + ex.Message;
                return -1;
            }

            //----------------------
            // All checks finished
            //----------------------
            return 0;
        }
        /// <summary>
        /// Returns 1 when DocHeader holds at least one row with this DocCode and this Status, 0
        /// when none, and -1 for bad input or database errors. A document stored with status "N"
        /// and checked with "A" gives 0, which is what lets an "A" row follow an "N" one.
        /// </summary>
        private int _HasSavedCopyInDatabase(string docCode, string status)
        {
            //---------
            // Data
            //---------
            if (string.IsNullOrEmpty(Config.Database))
            {
                ErrorMessage = "empty database";
                return -1;
            }

            docCode = docCode?.Trim();

            if (string.IsNullOrEmpty(docCode))
            {
                ErrorMessage = "empty document code";
                return -1;
            }
            
            if (docCode.Length > 16)
            {
                ErrorMessage = "invalid document code";
                return -1;
            }
            
            status = status?.Trim();

            if (string.IsNullOrWhiteSpace(status))
            {
                ErrorMessage = "empty status";
                return -1;
            }

            if (status.Length != 1)
            {
                ErrorMessage = "invalid status";
                return -1;
            }
            
            // _CheckDatabase opens its own connection and writes its own message; a failure
            // replaces that message with the fixed text below.
            if (!_CheckDatabase())
            {
                ErrorMessage = "invalid database (check connection or structure)";
                return -1;
            }

            //------------------
            // Check database
            //------------------
            var sql =
            "SELECT COUNT(*) FROM DocHeader WHERE " +
            "DocCode = @DocCode AND Status = @Status";

            long count;

            try
            {
                using (SqlConnection connection = new SqlConnection(Config.Database))
                using (SqlCommand command = new SqlCommand(sql, connection))
                {
                    command.Parameters.Add(new SqlParameter("@DocCode", SqlDbType.VarChar, 16)).Value = docCode;
                    command.Parameters.Add(new SqlParameter("@Status", SqlDbType.Char, 1)).Value = status;

                    connection.Open();
                    // COUNT(*) comes back from SQL Server as int, so the boxed result is unboxed
                    // as int and then widened into the long.
                    count = (int)command.ExecuteScalar();
                }
            }
            catch (Exception ex)
            {
                // The raw exception text is stored without a prefix, unlike most other SQL
                // failures in this class.
                ErrorMessage = ex.Message;
                return -1;
            }

            //----------------------
            // All checks finished
            //----------------------
            if (count > 0)
            {
                return 1;
            }

            return 0;
        }
        /// <summary>
        /// Builds the same file name as the server check and asks the drive service whether it
        /// exists under docPath. Returns 1, 0 or -1 like the other checks, with the service's
        /// message copied on a lookup error.
        /// </summary>
        private int _HasSavedCopyInCloud(string docCode, string status, string docPath)
        {
            //---------
            // Data
            //---------
            if (string.IsNullOrEmpty(Config.AppName))
            {
                ErrorMessage = "empty appName";
                return -1;
            }

            if (string.IsNullOrEmpty(Config.Cloud))
            {
                ErrorMessage = "empty cloud";
                return -1;
            }

            docCode = docCode?.Trim();

            if (string.IsNullOrEmpty(docCode))
            {
                ErrorMessage = "empty document code";
                return -1;
            }

            if (docCode.Length > 16)
            {
                ErrorMessage = "invalid document code";
                return -1;
            }

            status = status?.Trim();

            if (string.IsNullOrWhiteSpace(status))
            {
                ErrorMessage = "empty status";
                return -1;
            }

            if (status.Length != 1)
            {
                ErrorMessage = "invalid status";
                return -1;
            }

            //---------
            // Doc
            //---------
            docPath = docPath?.Trim();

            if (string.IsNullOrEmpty(docPath))
            {
                ErrorMessage = "empty docPath";
                return -1;
            }

            if (docPath.Any(c => Path.GetInvalidPathChars().Contains(c)))
            {
                ErrorMessage = "invalid docPath";
                return -1;
            }

            string docFileName = docCode.Replace(' ', '_').Replace('/', '_');

            // Here the invalid-character test runs before the suffix is added; the suffix itself
            // adds only letters, a hyphen and a dot.
            if (docFileName.Any(c => Path.GetInvalidFileNameChars().Contains(c)))
            {
                ErrorMessage = "invalid filename";
                return -1;
            }

            if (status == "A")
            {
                docFileName += "-A.pdf";
            }
            else
            {
                docFileName += ".pdf";
            }

            //------------------------------------
            // Check cloud connection / account
            //------------------------------------
            if (!_CheckCloud())
            {
                // _CheckCloud has already stored the service's message; this fixed text replaces
                // it, so the detail from the service is lost on this path.
                ErrorMessage = "error accessing or authenticate in the cloud";
                return -1;
            }

            //---------------------------
            // Check doc existance
            //---------------------------
            int exists = _driveService.FileExists(docFileName, docPath);

            // The service returns -1 for a failed lookup; any positive value counts as found.
            if (exists == -1)
            {
                ErrorMessage = _driveService.ErrorMessage;
                return -1;
            }

            if (exists > 0)
            {
                return 1;
            }

            //----------------------
            // All checks finished
            //----------------------
            return 0;
        }

        /// <summary>
        /// Validates the settings, every temporary file and the document fields, refuses a document
        /// already on the server, creates the target folders, and then moves each temporary file to
        /// its final name. Returns the final paths in the same order as tempFileUris, or null with
        /// ErrorMessage set.
        /// </summary>
        private string[] _CreateInServer(string[] tempFileUris, string docPath, string docCode, string status)
        {
            ErrorMessage = string.Empty;

            //---------
            // Data
            //---------
            if (string.IsNullOrEmpty(Config.ServerPath))
            {
                ErrorMessage = "empty serverPath";
                return null;
            }

            // IndexOfAny gives the same result as the Any form used in the existence check; -1
            // means no invalid character was found.
            if (Config.ServerPath.IndexOfAny(Path.GetInvalidPathChars()) != -1)
            {
                ErrorMessage = "invalid serverPath";
                return null;
            }

            if (!Directory.Exists(Config.ServerPath))
            {
                ErrorMessage = "can't access serverPath";
                return null;
            }

            if (!_HasWriteAccessToFolder(Config.ServerPath))
            {
                ErrorMessage = "can't write to serverPath";
                return null;
            }

            if (tempFileUris == null || tempFileUris.Length == 0)
            {
                ErrorMessage = "empty tempFileUris";
                return null;
            }

            // Every temporary file is checked before any copy starts, so a missing file in
            // position 3 stops the call before file 1 is moved.
            foreach (string tempUri in tempFileUris)
            {
                var sanitUri = tempUri?.Trim();

                if (string.IsNullOrEmpty(sanitUri))
                {
                    ErrorMessage = "empty tempFileUri";
                    return null;
                }

                if (sanitUri.IndexOfAny(Path.GetInvalidPathChars()) != -1)
                {
                    ErrorMessage = "invalid tempFileUri";
                    return null;
                }

                if (!File.Exists(sanitUri))
                {
                    ErrorMessage = "can't access tempFileUri";
                    return null;
                }
            }

            docPath = docPath?.Trim();

            if (string.IsNullOrEmpty(docPath))
            {
                ErrorMessage = "empty docPath";
                return null;
            }

            if (docPath.IndexOfAny(Path.GetInvalidPathChars()) != -1)
            {
                ErrorMessage = "invalid docPath";
                return null;
            }

            docCode = docCode?.Trim();

            if (string.IsNullOrEmpty(docCode))
            {
                ErrorMessage = "empty document code";
                return null;
            }

            if (docCode.Length > 16)
            {
                ErrorMessage = "invalid document code";
                return null;
            }

            status = status?.Trim();

            if (string.IsNullOrEmpty(status))
            {
                ErrorMessage = "empty status";
                return null;
            }

            if (status.Length != 1)
            {
                ErrorMessage = "invalid status";
                return null;
            }

            //------------------------
            // Check if already saved
            //------------------------
            int hasCopy = _HasSavedCopyInServer(docCode, status, docPath);

            // The duplicate check repeats the settings and input validation; its own message is
            // replaced by the generic one below.
            if (hasCopy == -1)
            {
                ErrorMessage = "error checking for document saved copy";
                return null;
            }
            else if (hasCopy > 0)
            {
                ErrorMessage = "document already created!";
                return null;
            }

            //------------------------
            // Create document path
            //------------------------
            string serverPath = Path.Combine(Config.ServerPath, docPath);

            try
            {
                // CreateDirectory also builds missing parent folders and does nothing when the
                // folder already exists, so repeated calls for the same docPath are harmless.
                Directory.CreateDirectory(serverPath);
                // The _copies subfolder receives every page after the first; it is created even
                // when only one file is passed.
                Directory.CreateDirectory(Path.Combine(serverPath, "_copies"));
            }
            catch (Exception ex)
            {
                ErrorMessage = "can't create server folders at '" + serverPath + "': " + ex.Message;
                return null;
            }

            //---------------------------------
            // Pre-copy: verify for temp file
            //---------------------------------
            string tempDocPath = Path.GetTempPath();

            // The temp folder is probed for write access, although the copy loop below reads from
            // the paths in tempFileUris, wherever they are.
            if (!_HasWriteAccessToFolder(tempDocPath))
            {
                ErrorMessage = "can't write to temp path '" + tempDocPath + "'";
                return null;
            }

            // One name per input file. Code "AB 7/15", status "A" and three files give
            // "AB_7_15-A.pdf", "AB_7_15-A-1.pdf" and "AB_7_15-A-2.pdf".
            string[] fileNames = new string[tempFileUris.Length];
            fileNames[0] = docCode.Replace(' ', '_').Replace('/', '_') + (status == "A" ? "-A" : "") + ".pdf";

            for (var i = 1; i < tempFileUris.Length; i++)
            {
                // The copy names are built from the first name with ".pdf" removed, so they keep
                // the "-A" suffix and add a number counted from 1.
                fileNames[i] = Path.GetFileNameWithoutExtension(fileNames[0]) + "-" + i.ToString() + ".pdf";
            }

            foreach (string name in fileNames)
            {
                // Names are checked after they are built, because the underscores replace only
                // spaces and slashes.
                if (name.IndexOfAny(Path.GetInvalidFileNameChars()) != -1)
                {
                    ErrorMessage = "invalid filename: '" + name + "'";
                    return null;
                }
            }

            //------------------------------------------------------------
            // Copy file with proper name to target server folder, 
            // using -A suffix for document part in the archive (if order).
            // Copies will be added to the _copies folder in the document path.
            //------------------------------------------------------------

            //============
            // Copies
            //============
            string[] fileUris = new string[fileNames.Length];

            fileUris = fileNames.Select(name => Path.Combine(serverPath, name)).ToArray();

            // Index 0 goes straight into the document folder and every other index goes into its
            // _copies subfolder, keeping the same order as the input array.
            fileUris = fileNames.Select((name, index) => (index == 0 ? Path.Combine(serverPath, name) : Path.Combine(serverPath, "_copies", name))).ToArray();

            // Each file is copied and then its temporary source is deleted. File.Copy without an
            // overwrite flag throws when the target exists, and a failure returns null with the
            // files before it already moved and their sources gone.
            for (int i = 0; i < tempFileUris.Length; i++)
            {
                try
                {
                    File.Copy(tempFileUris[i], fileUris[i]);
                    File.Delete(tempFileUris[i]);
                }
                catch (Exception ex)
                {
                    ErrorMessage = "error copying '" + tempFileUris[i] + "' to '" + fileUris[i] + "': " + ex.Message;
                    return null;
                }
            }

            // The returned paths are absolute server paths; _CreateInDatabase and _CreateInCloud
            // both read from them.
            return fileUris;
        }
        /// <summary>
        /// Records the first file in the database: either a new DocHeader row and DocBody row, or,
        /// for a lone "A" file, an update that marks the stored row as deleted. Both branches run
        /// in one transaction so header and body change together. Returns fileUris unchanged on
        /// success.
        /// </summary>
        private string[] _CreateInDatabase(string[] fileUris, short docType, long docId, string docCode, DateTime issuedAt, string issuedBy, string status)
        {
            ErrorMessage = string.Empty;

            //---------
            // Data
            //---------
            if (string.IsNullOrEmpty(Config.Username))
            {
                ErrorMessage = "empty username";
                return null;
            }

            if (string.IsNullOrEmpty(Config.Database))
            {
                ErrorMessage = "empty database";
                return null;
            }

            if (fileUris == null || fileUris.Length == 0)
            {
                ErrorMessage = "empty fileUris";
                return null;
            }

            // The files are checked again here because this step reads the first one from disk.
            foreach (string fUri in fileUris)
            {
                var sanitUri = fUri?.Trim();

                if (string.IsNullOrEmpty(sanitUri))
                {
                    ErrorMessage = "empty fileUri";
                    return null;
                }

                if (sanitUri.IndexOfAny(Path.GetInvalidPathChars()) != -1)
                {
                    ErrorMessage = "invalid fileUri";
                    return null;
                }

                if (!File.Exists(sanitUri))
                {
                    ErrorMessage = "can't access fileUri";
                    return null;
                }
            }

            // DocType stays within 0 to 100, so it always fits in the three decimal places of the
            // composite key.
            if (docType < 0 || docType > 100)
            {
                ErrorMessage = "invalid docType";
                return null;
            }

            // At most twelve digits, so with three decimal places the key still fits the fifteen
            // integer digits of decimal(18,3); 999999999999 becomes 999999999999.100 at most.
            if (docId <= 0 || docId > 999999999999)
            {
                ErrorMessage = "invalid document id";
                return null;
            }

            docCode = docCode?.Trim();

            if (string.IsNullOrEmpty(docCode))
            {
                ErrorMessage = "empty document code";
                return null;
            }

            if (docCode.Length > 16)
            {
                ErrorMessage = "invalid document code";
                return null;
            }

            // Any year from 2000 to 2100 passes; DateTime's default value, year 1, is rejected
            // here.
            if (issuedAt.Year < 2000 || issuedAt.Year > 2100)
            {
                ErrorMessage = "empty issued date";
                return null;
            }

            status = status?.Trim();

            if (string.IsNullOrEmpty(status))
            {
                ErrorMessage = "empty status";
                return null;
            }

            if (status.Length != 1)
            {
                ErrorMessage = "invalid status";
                return null;
            }

            //------------------------
            // Check if already saved
            //------------------------
            int hasCopy = _HasSavedCopyInDatabase(docCode, status);

            // An existing row with the same code and status stops the insert; a row with the same
            // code but another status does not.
            if (hasCopy == -1)
            {
                ErrorMessage = "error checking for document saved copy";
                return null;
            }
            else if (hasCopy > 0)
            {
                ErrorMessage = "document already created!";
                return null;
            }

            //-----------------------------
            // Check database operations
            //-----------------------------
            if (!_CheckDatabase())
            {
                // The structure check runs again, after _HasSavedCopyInDatabase ran it, and opens
                // one more connection.
                ErrorMessage = "invalid database (check connection or structure)";
                return null;
            }

            // Only the first file is read and stored; copies are not written to the database.
            byte[] fileBytes = _ReadFile(fileUris[0]);
            if (fileBytes == null)
            {
                ErrorMessage = "error reading file bytes from '" + fileUris[0] + "'";
                return null;
            }

            //------------------------
            // Compute file checksum
            //------------------------
            string hash = null;

            using (SHA256 sha = SHA256.Create())
            {
                // The 32-byte digest is written as 64 lowercase hex characters; bytes 0xAB and
                // 0x0F become "AB-0F" from BitConverter and "ab0f" after the dash removal and
                // lowercasing.
                hash = BitConverter.ToString(sha.ComputeHash(fileBytes)).Replace("-", "").ToLowerInvariant();
            }

            //------------------------
            // Calculate document ID
            //------------------------
            decimal compositeId = Convert.ToDecimal(string.Format("{0}.{1}", docId, docType.ToString().PadLeft(3, '0')), CultureInfo.InvariantCulture);

            //--------------------
            // Execute copy
            //--------------------
            // A lone file of status "A" marks the stored original as deleted; any other is stored.
            if (fileUris.Length > 1 || status != "A")
            {
                // New header rows start with the printed, signed and emailed flags at 0, every
                // audit column and Signature NULL, and CreatedAt set by the server clock.
                var insert_header =
                "INSERT INTO DocHeader (" +
                "Id, DocId, DocType, DocCode, Status, IsPrinted, IsSigned, IsEmailSent, IssuedAt, IssuedBy, " +
                "DeletedAt, DeletedBy, PrintedAt, PrintedBy, SignedAt, SignedBy, EmailSentAt, EmailSentBy, " +
                "Hash, Signature, Uri, CreatedAt, CreatedBy" +
                ") VALUES (" +
                "@Id, @DocId, @DocType, @DocCode, @Status, 0, 0, 0, @IssuedAt, @IssuedBy, " +
                "NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, " +
                "@Hash, NULL, @Uri, GETDATE(), @CreatedBy" +
                ")";

                // DocDataDeleted starts NULL; it is filled only by the "A" update branch below.
                var insert_body =
                "INSERT INTO DocBody (" +
                "Id, DocData, DocDataDeleted" +
                ") VALUES (" +
                "@Id, @DocData, NULL" +
                ")";

                try
                {
                    using (SqlConnection connection = new SqlConnection(Config.Database))
                    {
                        connection.Open();

                        // The header and body inserts share one transaction, so a failed body
                        // insert also undoes the header row.
                        using (SqlTransaction tran = connection.BeginTransaction())
                        {
                            try
                            {
                                using (SqlCommand command = new SqlCommand(insert_header, connection, tran))
                                {
                                    // Scale 3 and precision 18 match the key built from docId and
                                    // docType; docId 58 and docType 12 give the string "58.012"
                                    // and the key 58.012.
                                    command.Parameters.Add(new SqlParameter("@Id", System.Data.SqlDbType.Decimal));
                                    command.Parameters[0].Scale = 3;
                                    command.Parameters[0].Precision = 18;
                                    command.Parameters[0].Value = compositeId;

                                    command.Parameters.Add(new SqlParameter("@DocId", System.Data.SqlDbType.BigInt)).Value = docId;
                                    command.Parameters.Add(new SqlParameter("@DocType", System.Data.SqlDbType.SmallInt)).Value = docType;
                                    command.Parameters.Add(new SqlParameter("@DocCode", System.Data.SqlDbType.VarChar, 16)).Value = docCode;
                                    command.Parameters.Add(new SqlParameter("@Status", System.Data.SqlDbType.Char, 1)).Value = status;
                                    command.Parameters.Add(new SqlParameter("@IssuedAt", System.Data.SqlDbType.DateTime)).Value = issuedAt;
                                    command.Parameters.Add(new SqlParameter("@IssuedBy", System.Data.SqlDbType.VarChar, 32)).Value = issuedBy;
                                    command.Parameters.Add(new SqlParameter("@Hash", System.Data.SqlDbType.VarChar, 512)).Value = hash;
                                    // The stored Uri is relative: every occurrence of ServerPath
                                    // is removed, so "D:\Docs\T\AB.pdf" with ServerPath "D:\Docs"
                                    // becomes "\T\AB.pdf". _GetDocument adds ServerPath back when
                                    // reading.
                                    command.Parameters.Add(new SqlParameter("@Uri", System.Data.SqlDbType.VarChar, 255)).Value = fileUris[0].Replace(Config.ServerPath, "");
                                    command.Parameters.Add(new SqlParameter("@CreatedBy", System.Data.SqlDbType.VarChar, 32)).Value = Config.Username;

                                    command.ExecuteNonQuery();
                                }

                                using (SqlCommand command = new SqlCommand(insert_body, connection, tran))
                                {
                                    command.Parameters.Add(new SqlParameter("@Id", System.Data.SqlDbType.Decimal));
                                    command.Parameters[0].Scale = 3;
                                    command.Parameters[0].Precision = 18;
                                    command.Parameters[0].Value = compositeId;

                                    // The PDF bytes go into DocData as an Image parameter, the
                                    // same type the read in _GetDocument casts back to byte[].
                                    command.Parameters.Add(new SqlParameter("@DocData", System.Data.SqlDbType.Image)).Value = fileBytes;

                                    command.ExecuteNonQuery();
                                }

                                tran.Commit();
                            }
                            catch (Exception ex)
                            {
                                // Rollback undoes whichever insert had run; the outer catch
                                // handles failures to open the connection or begin the
                                // transaction.
                                tran.Rollback();
                                ErrorMessage = "error in insert transaction: " + ex.Message;
                                return null;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    ErrorMessage = "error executing SQL insert: " + ex.Message;
                    return null;
                }
            }
            else
            {
                // only mark original as deleted

                if (status == "A")
                {
                    // This update finds the existing row through the same composite key, so it
                    // needs the same docId and docType as the original. It sets Status to "A" and
                    // records the deletion. When no row has that key, both updates change nothing
                    // and the call still succeeds.
                    var update_header =
                    "UPDATE DocHeader SET " +
                    "Status = @Status, DeletedAt = @DeletedAt, DeletedBy = @DeletedBy, Hash = @Hash, Uri = @Uri " +
                    "WHERE Id = @Id";

                    // The new file's bytes go into DocDataDeleted, and DocData keeps the
                    // originally stored document.
                    var update_body =
                    "UPDATE DocBody SET DocDataDeleted = @DocDataDeleted " +
                    "WHERE Id = @Id";

                    try
                    {
                        using (SqlConnection connection = new SqlConnection(Config.Database))
                        {
                            connection.Open();

                            using (SqlTransaction tran = connection.BeginTransaction())
                            {
                                try
                                {
                                    using (SqlCommand command = new SqlCommand(update_header, connection, tran))
                                    {
                                        command.Parameters.Add(new SqlParameter("@Id", System.Data.SqlDbType.Decimal));
                                        command.Parameters[0].Scale = 3;
                                        command.Parameters[0].Precision = 18;
                                        command.Parameters[0].Value = compositeId;

                                        command.Parameters.Add(new SqlParameter("@Status", System.Data.SqlDbType.Char, 1)).Value = status;
                                        // The issued date and issuer of this call are recorded as
                                        // the deletion time and user.
                                        command.Parameters.Add(new SqlParameter("@DeletedAt", System.Data.SqlDbType.DateTime)).Value = issuedAt;
                                        command.Parameters.Add(new SqlParameter("@DeletedBy", System.Data.SqlDbType.VarChar, 32)).Value = issuedBy;
                                        command.Parameters.Add(new SqlParameter("@Hash", System.Data.SqlDbType.VarChar, 512)).Value = hash;
                                        command.Parameters.Add(new SqlParameter("@Uri", System.Data.SqlDbType.VarChar, 255)).Value = fileUris[0].Replace(Config.ServerPath, "");

                                        command.ExecuteNonQuery();
                                    }

                                    using (SqlCommand command = new SqlCommand(update_body, connection, tran))
                                    {
                                        command.Parameters.Add(new SqlParameter("@Id", System.Data.SqlDbType.Decimal));
                                        command.Parameters[0].Scale = 3;
                                        command.Parameters[0].Precision = 18;
                                        command.Parameters[0].Value = compositeId;

                                        command.Parameters.Add(new SqlParameter("@DocDataDeleted", System.Data.SqlDbType.Image)).Value = fileBytes;

                                        command.ExecuteNonQuery();
                                    }

                                    tran.Commit();
                                }
                                catch (Exception ex)
                                {
                                    // A failure in either update rolls both back and returns null,
                                    // so header and body are never left half marked.
                                    tran.Rollback();
                                    ErrorMessage = "error in update transaction: " + ex.Message;
                                    return null;
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        ErrorMessage = "error executing SQL update: " + ex.Message;
                        return null;
                    }
                }
            }

            //---------------------------------
            // Return created file names
            //---------------------------------
            return fileUris;
        }
        /// <summary>
        /// Validates the settings and inputs, refuses a document already in the cloud, makes sure
        /// authentication is usable, and uploads the first file only. Returns fileUris unchanged on
        /// success or null with ErrorMessage set.
        /// </summary>
        private string[] _CreateInCloud(string[] fileUris, string docPath, string docCode, string status)
        {
            ErrorMessage = string.Empty;

            //---------
            // Data
            //---------
            if (string.IsNullOrEmpty(Config.AppName))
            {
                ErrorMessage = "empty appName";
                return null;
            }

            if (string.IsNullOrEmpty(Config.Cloud))
            {
                ErrorMessage = "empty cloud";
                return null;
            }

            if (fileUris == null || fileUris.Length == 0)
            {
                ErrorMessage = "empty fileUris";
                return null;
            }

            foreach (string fUri in fileUris)
            {
                var sanitUri = fUri?.Trim();

                if (string.IsNullOrEmpty(sanitUri))
                {
                    ErrorMessage = "empty fileUri";
                    return null;
                }

                if (sanitUri.IndexOfAny(Path.GetInvalidPathChars()) != -1)
                {
                    ErrorMessage = "invalid tempFileUri";
                    return null;
                }

                if (!File.Exists(sanitUri))
                {
                    ErrorMessage = "can't access tempFileUri";
                    return null;
                }
            }

            docPath = docPath?.Trim();

            if (string.IsNullOrEmpty(docPath))
            {
                ErrorMessage = "empty docPath";
                return null;
            }

            if (docPath.IndexOfAny(Path.GetInvalidPathChars()) != -1)
            {
                ErrorMessage = "invalid docPath";
                return null;
            }

            docCode = docCode?.Trim();

            if (string.IsNullOrEmpty(docCode))
            {
                ErrorMessage = "empty document code";
                return null;
            }
            
            if (docCode.Length > 16)
            {
                ErrorMessage = "invalid document code";
                return null;
            }

            status = status?.Trim();

            if (string.IsNullOrEmpty(status))
            {
                ErrorMessage = "empty status";
                return null;
            }

            if (status.Length != 1)
            {
                ErrorMessage = "invalid status";
                return null;
            }

            //------------------------
            // Check if already saved
            //------------------------
            int hasCopy = _HasSavedCopyInCloud(docCode, status, docPath);

            // The duplicate check already calls _CheckCloud, so a token refresh may happen there
            // before the check below.
            if (hasCopy == -1)
            {
                ErrorMessage = "error checking for document saved copy";
                return null;
            }
            else if (hasCopy > 0)
            {
                ErrorMessage = "document already created!";
                return null;
            }

            //------------------------
            // Check cloud operations
            //------------------------
            if (!_CheckCloud())
            {
                ErrorMessage = "error accessing or authenticate in the cloud";
                return null;
            }

            // Backslash separators become forward slashes for the upload folder, so "T\A\B"
            // becomes "T/A/B".
            string cloudPath = docPath.Replace('\\', '/');

            // Only the main document is uploaded, with a fixed PDF content type; the service's
            // message explains a failed upload.
            if (!_driveService.UploadFile(fileUris[0], "application/pdf", cloudPath))
            {
                ErrorMessage = _driveService.ErrorMessage;
                return null;
            }

            //---------------------------------
            // Return created file names
            //---------------------------------
            return fileUris;
        }

        private byte[] _ReadFile(string uri)
        {
            try
            {
                // The whole file is loaded into memory, since the database insert needs it as one
                // byte array.
                return System.IO.File.ReadAllBytes(uri);
            }
            catch (Exception ex)
            {
                // Any read error leaves its own text in ErrorMessage, which the caller then
                // replaces with its own message.
                ErrorMessage = ex.Message;
                return null;
            }
        }
        /// <summary>
        /// Decides write access by actually creating a file with a random name in the folder; the
        /// OS removes it again when the stream closes.
        /// </summary>
        private bool _HasWriteAccessToFolder(string folderPath)
        {
            try
            {
                // Creates a temporary file that is deleted on close.
                // This will raise an exception if the folder can't be written to.
                using (FileStream fs = File.Create(Path.Combine(folderPath, Path.GetRandomFileName()), 1, FileOptions.DeleteOnClose))
                {
                }
                return true;
            }
            catch
            {
                // Any exception counts as no access, including a folder that does not exist or a
                // path that cannot be combined.
                return false;
            }
        }
        /// <summary>
        /// Succeeds when the connection opens and the join query compiles and runs, which confirms
        /// that both tables and their Id columns exist. The result rows are not read, so empty
        /// tables still pass.
        /// </summary>
        private bool _CheckDatabase()
        {
            string sql_header = "SELECT TOP 1 dh.Id FROM DocHeader dh INNER JOIN DocBody db ON dh.Id = db.Id";

            try
            {
                using (SqlConnection connection = new SqlConnection(Config.Database))
                using (SqlCommand command = new SqlCommand(sql_header, connection))
                {
                    connection.Open();
                    var reader = command.ExecuteReader();
                }
            }
            catch (Exception ex)
            {
                // The message keeps the SQL error text, but callers replace it with their own
                // fixed message.
                ErrorMessage = "error executing SQL select: " + ex.Message;
                return false;
            }

            return true;
        }
        private bool _CheckCloud()
        {
            // Splits cloud username and domain
            string[] cloudData = Config.Cloud?.Split(new char[] { '@' });
            if (cloudData == null || cloudData.Length != 2)
            {
                return false;
            }

            // Gets user and domain
            string cloudUser = cloudData[0]?.Trim();
            string cloudDomain = cloudData[1]?.Trim();
            // Both sides of the '@' must have text after trimming, so "@google.com" or "user@"
            // fail here.
            if (string.IsNullOrEmpty(cloudUser) || string.IsNullOrEmpty(cloudDomain))
            {
                return false;
            }

            // Checks if service has been instantiated
            if (_driveService == null)
            {
                // The account checks come first, so a badly formed Cloud setting returns false
                // even before the missing service is noticed.
                return false;
            }

            //============================================================
            // Check if previously authenticated, then adjust token/state:
            // -1: error checking authentication state
            //  0: no saved credentials found (must authenticate)
            //  1: saved credentials found (must refresh token)
            //  2: saved credentials found (no refresh needed)
            //============================================================
            int authState = _driveService.CheckAuthenticationState();
            // The message is copied before the state is judged, so even a state of 2 can carry the
            // service's text.
            ErrorMessage = _driveService.ErrorMessage;

            // Without saved credentials this method does not start an authentication; the caller
            // has to call CloudAuthenticate first.
            if (authState == -1 || authState == 0)
            {
                // Error or no authentication
                return false;
            }
            else if (authState == 1)
            {
                // Authenticated but expired token
                bool auth = _driveService.Authenticate();
                ErrorMessage = _driveService.ErrorMessage;
                // State 1 refreshes through Authenticate, and its result decides the answer.
                return auth;
            }

            // State 2, or any other value the service returns, counts as usable.
            return true;
        }
        
        /// <summary>
        /// Reads one DocHeader row and its DocBody row and wraps them in a DocumentEntity. It
        /// always returns an entity: when nothing is found or a query fails, the fields keep their
        /// defaults, such as 0, empty strings and DateTime.MinValue.
        /// </summary>
        private DocumentEntity _GetDocument(long id, short type, string code)
        {
            DocumentBodyEntity body = null;

            long docId = 0;
            short docType = 0;
            string docCode = string.Empty;
            string status = string.Empty;
            bool isPrinted = false;
            bool isSigned = false;
            bool isEmailSent = false;
            DateTime issuedAt = DateTime.MinValue;
            string issuedBy = string.Empty;
            DateTime deletedAt = DateTime.MinValue;
            string deletedBy = string.Empty;
            DateTime printedAt = DateTime.MinValue;
            string printedBy = string.Empty;
            DateTime signedAt = DateTime.MinValue;
            string signedBy = string.Empty;
            DateTime emailSentAt = DateTime.MinValue;
            string emailSentBy = string.Empty;
            string hash = string.Empty;
            string signature = string.Empty;
            string uri = string.Empty;
            DateTime createdAt = DateTime.MinValue;
            string createdBy = string.Empty;

            byte[] docData = null;
            byte[] docDataDeleted = null;

            //=========
            // Header
            //=========
            string sql_header = "SELECT TOP 1 * FROM DocHeader WHERE ";

            // A non-blank code takes priority over id and type. Id and type are used only when
            // both are positive and the code is blank, so a document of docType 0, which the
            // insert allows, is not found through this branch.
            if (id > 0 && type > 0 && string.IsNullOrWhiteSpace(code))
            {
                sql_header += "DocId = @DocId AND DocType = @DocType";
            }
            else if (!string.IsNullOrWhiteSpace(code))
            {
                sql_header += "DocCode = @DocCode";
            }
            else
            {
                // With neither key usable the query asks for DocId = 0, which needs no parameters.
                sql_header += "DocId = 0";
            }

            //=========
            // Body
            //=========
            string sql_body = "SELECT TOP 1 * FROM DocBody WHERE Id = @Id";

            try
            {
                using (SqlConnection connection = new SqlConnection(Config.Database))
                {
                    connection.Open();

                    using (SqlCommand command = new SqlCommand(sql_header, connection))
                    {
                        // The parameters mirror the branch chosen for the SQL text above, so the
                        // two conditions must be changed together.
                        if (id > 0 && type > 0 && string.IsNullOrWhiteSpace(code))
                        {
                            command.Parameters.Add(new SqlParameter("@DocId", System.Data.SqlDbType.BigInt)).Value = id;
                            command.Parameters.Add(new SqlParameter("@DocType", System.Data.SqlDbType.SmallInt)).Value = type;
                        }
                        else if (!string.IsNullOrWhiteSpace(code))
                        {
                            command.Parameters.Add(new SqlParameter("@DocCode", System.Data.SqlDbType.VarChar, 16)).Value = code;
                        }

                        // TOP 1 without ORDER BY lets the server pick the row when several share a
                        // DocCode, for example an "N" row and an "A" row.
                        var reader = command.ExecuteReader();
                        if (reader.Read())
                        {
                            if (reader["DocId"] != DBNull.Value)
                            {
                                docId = Convert.ToInt64(reader["DocId"]);
                            }
                            if (reader["DocType"] != DBNull.Value)
                            {
                                docType = Convert.ToInt16(reader["DocType"]);
                            }
                            if (reader["DocCode"] != DBNull.Value)
                            {
                                docCode = reader["DocCode"].ToString();
                            }
                            if (reader["Status"] != DBNull.Value)
                            {
                                status = reader["Status"].ToString();
                            }
                            if (reader["IsPrinted"] != DBNull.Value)
                            {
                                isPrinted = Convert.ToBoolean(reader["IsPrinted"]);
                            }
                            if (reader["IsSigned"] != DBNull.Value)
                            {
                                isSigned = Convert.ToBoolean(reader["IsSigned"]);
                            }
                            if (reader["IsEmailSent"] != DBNull.Value)
                            {
                                isEmailSent = Convert.ToBoolean(reader["IsEmailSent"]);
                            }
                            if (reader["IssuedAt"] != DBNull.Value)
                            {
                                issuedAt = Convert.ToDateTime(reader["IssuedAt"]);
                            }
                            if (reader["IssuedBy"] != DBNull.Value)
                            {
                                issuedBy = reader["IssuedBy"].ToString();
                            }
                            if (reader["DeletedAt"] != DBNull.Value)
                            {
                                deletedAt = Convert.ToDateTime(reader["DeletedAt"]);
                            }
                            if (reader["DeletedBy"] != DBNull.Value)
                            {
                                deletedBy = reader["DeletedBy"].ToString();
                            }
                            if (reader["PrintedAt"] != DBNull.Value)
                            {
                                printedAt = Convert.ToDateTime(reader["PrintedAt"]);
                            }
                            if (reader["PrintedBy"] != DBNull.Value)
                            {
                                printedBy = reader["PrintedBy"].ToString();
                            }
                            if (reader["SignedAt"] != DBNull.Value)
                            {
                                signedAt = Convert.ToDateTime(reader["SignedAt"]);
                            }
                            if (reader["SignedBy"] != DBNull.Value)
                            {
                                signedBy = reader["SignedBy"].ToString();
                            }
                            if (reader["EmailSentAt"] != DBNull.Value)
                            {
                                emailSentAt = Convert.ToDateTime(reader["EmailSentAt"]);
                            }
                            if (reader["EmailSentBy"] != DBNull.Value)
                            {
                                emailSentBy = reader["EmailSentBy"].ToString();
                            }
                            if (reader["Hash"] != DBNull.Value)
                            {
                                hash = reader["Hash"].ToString();
                            }
                            if (reader["Signature"] != DBNull.Value)
                            {
                                signature = reader["Signature"].ToString();
                            }
                            if (reader["Uri"] != DBNull.Value)
                            {
                                uri = reader["Uri"].ToString();
                            }
                            if (reader["CreatedAt"] != DBNull.Value)
                            {
                                createdAt = Convert.ToDateTime(reader["CreatedAt"]);
                            }
                            if (reader["CreatedBy"] != DBNull.Value)
                            {
                                createdBy = reader["CreatedBy"].ToString();
                            }
                        }
                        // The reader is closed before the body query, because without multiple
                        // active result sets a connection allows only one open reader.
                        reader.Close();
                    }

                    using (SqlCommand command = new SqlCommand(sql_body, connection))
                    {
                        command.Parameters.Add(new SqlParameter("@Id", System.Data.SqlDbType.Decimal));
                        command.Parameters[0].Scale = 3;
                        command.Parameters[0].Precision = 18;
                        // This rebuilds the composite key such as 1234.007, as the insert does.
                        // If no header was found it becomes 0.000 and matches nothing.
                        command.Parameters[0].Value = Convert.ToDecimal(docId.ToString() + "." + docType.ToString().PadLeft(3, '0'), CultureInfo.InvariantCulture);

                        var reader = command.ExecuteReader();
                        if (reader.Read())
                        {
                            if (reader["DocData"] != DBNull.Value)
                            {
                                // The column value is cast straight to a byte array, matching the
                                // Image parameter used on insert.
                                docData = (byte[])reader["DocData"];
                            }
                            if (reader["DocDataDeleted"] != DBNull.Value)
                            {
                                docDataDeleted = (byte[])reader["DocDataDeleted"];
                            }
                        }
                        reader.Close();
                    }
                }
            }
            catch(Exception ex)
            {
                ErrorMessage = "error executing SQL select: " + ex.Message;
                // The key fields are reset so the returned entity reads as not found. The ids
                // built below join docId and docType without padding, so 58 and 12 give "58.12",
                // unlike the database key 58.012; after this reset they give "0.0".
                docId = 0;
                docType = 0;
                docCode = string.Empty;
            }

            //-------
            // Body
            //-------
            body = new DocumentBodyEntity(docId.ToString() + "." + docType.ToString(), docData, docDataDeleted);

            //--------
            // Url
            //--------
            if (!string.IsNullOrWhiteSpace(Config.ServerPath) && !string.IsNullOrWhiteSpace(uri))
            {
                // The stored relative Uri is joined to ServerPath by plain concatenation,
                // reversing the Replace done on insert: "D:\Docs" and "\T\AB.pdf" give
                // "D:\Docs\T\AB.pdf".
                uri = Config.ServerPath + uri;
            }

            //----------
            // Return
            //----------
            return new DocumentEntity(
                docId.ToString() + "." + docType.ToString(), 
                body, 
                docId, 
                docType, 
                docCode, 
                status, 
                isPrinted, 
                isSigned,
                isEmailSent,
                issuedAt, 
                issuedBy, 
                deletedAt, 
                deletedBy, 
                printedAt, 
                printedBy, 
                signedAt, 
                signedBy, 
                emailSentAt, 
                emailSentBy, 
                hash, 
                signature, 
                uri,
                createdAt, 
                createdBy
                );
        }
    }
}
