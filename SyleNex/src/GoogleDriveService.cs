/*
 * Uploads files to Google Drive and counts matching PDFs there, creating or walking folder paths
 * as needed. Authenticate gets an OAuth credential through GoogleDbDataStore, so tokens live in
 * the database reached through _database, then builds the DriveService that UploadFile, FileExists
 * and the private folder helpers call. UploadFile and FileExists run Authenticate themselves when
 * the credential, token or service is missing or the token has expired. Problems come back as
 * return values with the detail in ErrorMessage, which several methods clear on entry, so read it
 * right after the call that failed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Threading;
using Google.Apis.Auth.OAuth2;
using Google.Apis.Requests;
using Google.Apis.Services;
using Google.Apis.Drive.v3;
using Google.Apis.Upload;
using Google.Apis.Util.Store;
using Google.Apis.Auth.OAuth2.Flows;
using Google.Apis.Auth.OAuth2.Responses;

namespace SyleNex
{
    public class GoogleDriveService : ICloudStorageService
    {
        private string _applicationName;
        private string _clientId;
        private string _secret;
        /// <summary>
        /// _database holds a connection string, not a database name: it is handed unchanged to each
        /// GoogleDbDataStore.
        /// </summary>
        private string _database;
        private UserCredential _credential;
        private DriveService _service;
        /// <summary>
        /// Private helpers also write _errorMessage; CreateFolders and FileExists read it after
        /// each FindFolder call to tell a failed search from a folder that is not there.
        /// </summary>
        private string _errorMessage;

        public string ErrorMessage { get { return _errorMessage; } }

        public GoogleDriveService(string applicationName, string clientId, string secret, string database)
        {
            _applicationName = applicationName;
            _clientId = clientId;
            _secret = secret;
            _database = database;
            _credential = null;
            _service = null;
            _errorMessage = String.Empty;
        }

        /// <summary>
        /// Deletes every stored token row through GoogleDbDataStore.ClearAsync and leaves
        /// _credential and _service on this instance unchanged.
        /// </summary>
        public bool ClearAuthentication()
        {
            try
            {
                GoogleDbDataStore store = new GoogleDbDataStore(_database);

                store.ClearAsync().Wait();
                return true;
            }
            catch (Exception ex)
            {
                _errorMessage = "Error removing tokens: " + ex.Message;
                return false;
            }
        }

        /// <summary>
        /// Returns true only when a credential was obtained, renewed if needed, and its access
        /// token is still within its lifetime; on false, ErrorMessage says which step failed.
        /// </summary>
        public bool Authenticate()
        {
            _errorMessage = String.Empty;
            _credential = null;

            bool auth = false;
            Exception threadException = null;

            if (String.IsNullOrEmpty(_clientId) || String.IsNullOrEmpty(_secret))
            {
                _errorMessage = "ClientId or Secret not defined.";
                return false;
            }

            // Authenticate in another thread beucase of a weird COM Exception within FastReport
            Thread thread = new Thread(() =>
            {
                try
                {
                    // The user name "google" and the DriveFile scope must match those in
                    // CheckAuthenticationState, since both look up the same stored token.
                    string user = "google";

                    string[] scopes = new[] { DriveService.Scope.DriveFile };

                    // With no usable stored token the library may ask for interactive sign-in,
                    // which must finish within the 30-second join below; .Result blocks this
                    // worker thread, and its errors arrive wrapped in an AggregateException.
                    _credential = GoogleWebAuthorizationBroker.AuthorizeAsync(
                        new ClientSecrets { ClientId = _clientId, ClientSecret = _secret },
                        scopes,
                        user,
                        CancellationToken.None,
                        new GoogleDbDataStore(_database)
                        ).Result;

                    // An expired token is refreshed once; if the refresh reports failure the
                    // thread exits with auth false and no exception, so the message set here
                    // reaches the caller.
                    if (!IsTokenValid())
                    {
                        if (!_credential.RefreshTokenAsync(CancellationToken.None).Result)
                        {
                            _errorMessage = "Unable to renew expired token.";
                            auth = false;
                            return;
                        }
                    }

                    _service = new DriveService(new BaseClientService.Initializer()
                    {
                        HttpClientInitializer = _credential,
                        ApplicationName = _applicationName,
                    });

                    auth = IsTokenValid();
                }
                catch (Exception ex)
                {
                    if (ex is AggregateException)
                    {
                        var realException = ((AggregateException)ex).Flatten().InnerExceptions.FirstOrDefault();

                        if (realException != null)
                        { _errorMessage = "Error loading token: " + realException.Message + Environment.NewLine + realException.ToString(); }
                        else
                        { _errorMessage = "Error loading token: " + ex.ToString(); }
                    }
                    else
                    { 
                        _errorMessage = "Error loading token: " + ex.ToString();
                    }

                    // Setting threadException makes the caller replace the detailed message above
                    // with the shorter one below.
                    threadException = ex;
                    auth = false;
                }
            });

            thread.Start();

            // timeout after 30 seconds.
            if (!thread.Join(30000))
            {
                thread.Abort();
                _errorMessage = "Authentication did not respond within the time limit.";
                return false;
            }

            // thread crashed
            if (threadException != null)
            {
                _errorMessage = "Authentication error: " + threadException.Message;
                return false;
            }

            // Reached only when the worker finished in time without throwing: true after a valid
            // token and service were set up, false otherwise, such as after a failed refresh.
            return auth;
        }

        /// <summary>
        /// Only inspects the stored token: it never signs in, refreshes or touches _credential, so
        /// a result of 1 still leaves renewal to Authenticate.
        /// </summary>
        public int CheckAuthenticationState()
        {
            _errorMessage = String.Empty;
            string user = "google";
            string[] scopes = new[] { DriveService.Scope.DriveFile };

            try
            {
                var authFlow = new GoogleAuthorizationCodeFlow(new GoogleAuthorizationCodeFlow.Initializer()
                {
                    ClientSecrets = new ClientSecrets { ClientId = _clientId, ClientSecret = _secret },
                    Scopes = scopes,
                    DataStore = new GoogleDbDataStore(_database)
                });

                TokenResponse token = authFlow.LoadTokenAsync(user, CancellationToken.None).Result;

                if (token == null)
                { return 0; }   // no token

                if (String.IsNullOrEmpty(token.AccessToken))
                { return 1; }   // not authenticated

                // Expiry is IssuedUtc plus ExpiresInSeconds: a token issued at 10:00 with 3600
                // seconds lasts until 11:00; a missing ExpiresInSeconds counts as 0, so such a
                // token reads as expired at once.
                if (token.IssuedUtc.AddSeconds(token.ExpiresInSeconds ?? 0) > DateTime.UtcNow)
                { return 2; }   // token ok

                return 1;   // expired
            }
            catch (Exception ex)
            {
                _errorMessage = "Error loading token: " + ex.Message;
                return -1;  // exception
            }
        }

        public bool HasToken()
        {
            if (_credential == null || _credential.Token == null) { return false; }
            if (String.IsNullOrEmpty(_credential.Token.AccessToken)) { return false; }

            return true;
        }

        /// <summary>
        /// Uses the same expiry rule as CheckAuthenticationState, but on the in-memory credential
        /// rather than the stored row.
        /// </summary>
        public bool IsTokenValid()
        {
            if (_credential == null || _credential.Token == null) { return false; }
            if (String.IsNullOrEmpty(_credential.Token.AccessToken)) { return false; }

            return _credential.Token.IssuedUtc.AddSeconds(_credential.Token.ExpiresInSeconds ?? 0) > DateTime.UtcNow;
        }

        public bool UploadFile(string filePath, string mimeType, string drivePath = null)
        {
            _errorMessage = String.Empty;

            if (!File.Exists(filePath))
            {
                _errorMessage = "File not found";
                return false;
            }

            // Signs in again when anything the upload needs is missing or the token has expired;
            // an expired token is refreshed inside Authenticate.
            if (_credential == null || _credential.Token == null || !IsTokenValid() || _service == null)
            {
                if (!Authenticate()) { return false; }
            }

            string folderId = null;

            if (!String.IsNullOrEmpty(drivePath))
            {
                // drivePath is split on '/' and missing folders are created, so "Reports/Sales"
                // ends at a Sales folder inside Reports.
                folderId = CreateFolders(drivePath);
            }

            var file = new Google.Apis.Drive.v3.Data.File
            {
                Name = Path.GetFileName(filePath),
                MimeType = mimeType,
            };

            // If there is a parent, add it to the file
            if (folderId != null)
            {
                file.Parents = new List<string> { folderId };
            }

            FileStream fileStream = null;

            try
            {
                fileStream = new FileStream(filePath, FileMode.Open, FileAccess.Read);

                // Creating with a stream builds a media upload request; Fields = "id" limits the
                // response to the id, which is all the success check reads.
                var request = _service.Files.Create(file, fileStream, mimeType);

                request.Fields = "id";

                // Success is judged by the response body carrying an id, not by the progress value
                // Upload returns.
                request.Upload();

                var fileUploaded = request.ResponseBody;

                return fileUploaded != null && !String.IsNullOrEmpty(fileUploaded.Id);
            }
            catch (Exception ex)
            {
                _errorMessage = "Error sending file: " + ex.Message;
                return false;
            }
            finally
            {
                // Closing in finally releases the local file whether the upload succeeds or
                // throws.
                if (fileStream != null)
                {
                    fileStream.Close();
                    fileStream.Dispose();
                    fileStream = null;
                }
            }
        }

        /// <summary>
        /// Returns the number of matching PDFs, 0 when none match or a folder on the path is
        /// missing, and -1 after a sign-in or search error; folders are only looked up, never
        /// created.
        /// </summary>
        public int FileExists(string filename, string drivePath = null)
        {
            _errorMessage = String.Empty;

            // As UploadFile: a new instance has no service until the stored token is loaded.
            if (_credential == null || _credential.Token == null || !IsTokenValid() || _service == null)
            {
                if (!Authenticate()) { return -1; }
            }

            // Here the path is split on backslashes, so Reports\Sales means Sales inside Reports,
            // and each segment must exist under the one before it.
            var folders = String.IsNullOrEmpty(drivePath) ? new string[0] : drivePath.Split('\\');

            string parentId = null;
            string folderId = null;

            foreach (string folder in folders)
            {
                folderId = FindFolder(folder, parentId);

                if (!String.IsNullOrEmpty(_errorMessage)) { return -1; }

                if (folderId == null) { return 0; }

                parentId = folderId;
            }

            // Backslashes are escaped before quotes so the backslash added in front of a quote is
            // not doubled: Client's becomes Client\'s inside the query string.
            string escapedFileName = filename.Replace("\\", "\\\\").Replace("'", "\\'");
            string query = "mimeType = 'application/pdf' and name = '" + escapedFileName + "' and trashed = false";

            // When no path is given, folderId is null and the search covers
            // the whole drive.
            if (folderId != null)
            {
                query += " and '" + folderId + "' in parents";
            }

            try
            {
                var request = _service.Files.List();

                request.Q = query;
                request.Fields = "files(id, name)";

                return request.Execute().Files.Count;
            }
            catch (Exception ex)
            {
                _errorMessage = "Error searching file '" + filename + "': " + ex.Message;
                return -1;
            }
        }
        #region Private Methods
        /// <summary>
        /// Walks the path one segment at a time from the Drive root, reusing each folder FindFolder
        /// returns and creating the missing ones; returns the last folder's id, or null with
        /// ErrorMessage set on error.
        /// </summary>
        private string CreateFolders(string path)
        {
            _errorMessage = String.Empty;

            var folders = path.Split('/');

            // parentId starts null, so the first segment is searched for in, and created under,
            // the root.
            string parentId = null;
            string folderId = null;

            foreach (string folder in folders)
            {
                folderId = FindFolder(folder, parentId);

                // FindFolder clears _errorMessage and sets it only on failure, so a null id with
                // an empty message means not found, while a message means the search failed.
                if (!String.IsNullOrEmpty(_errorMessage)) { return null; }

                if (folderId == null)
                {
                    try
                    {
                        var folderMetadata = new Google.Apis.Drive.v3.Data.File()
                        {
                            Name = folder,
                            MimeType = "application/vnd.google-apps.folder",
                            Parents = (parentId == null ? null : new List<string> { parentId })
                        };

                        var request = _service.Files.Create(folderMetadata);

                        request.Fields = "id";

                        folderId = request.Execute().Id;
                    }
                    catch (Exception ex)
                    {
                        _errorMessage = "Error creating folders: " + ex.Message;
                        return null;
                    }
                }

                parentId = folderId;
            }

            return parentId;
        }

        /// <summary>
        /// Returns the id of the first non-trashed folder with this exact name directly under
        /// parentId, or under the root when parentId is null; with duplicates, whichever Drive
        /// lists first is used.
        /// </summary>
        private string FindFolder(string name, string parentId)
        {
            _errorMessage = String.Empty;

            string escapedValue = name.Replace("\\", "\\\\").Replace("'", "\\'");
            string query = "mimeType = 'application/vnd.google-apps.folder' and name = '" + escapedValue + "' and trashed = false";

            if (parentId != null)
            {
                query += " and '" + parentId + "' in parents";
            }
            else
            {
                query += " and 'root' in parents";
            }

            try
            {
                var request = _service.Files.List();

                request.Q = query;
                request.Fields = "files(id, name)";

                var result = request.Execute();

                return result.Files.FirstOrDefault()?.Id;
            }
            catch (Exception ex)
            {
                _errorMessage = "Error searching folder '" + name + "': " + ex.Message;
                return null;
            }
        }
        #endregion
    }
}
