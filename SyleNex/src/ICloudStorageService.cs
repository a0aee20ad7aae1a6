/*
 * Contract for a cloud storage backend covering authentication, file upload and existence checks,
 * with failures described through ErrorMessage.
 */
namespace SyleNex
{
	public interface ICloudStorageService
	{
		string ErrorMessage { get; }
		int CheckAuthenticationState();
		bool ClearAuthentication();
		bool Authenticate();
		bool UploadFile(string filePath, string mimeType, string drivePath = null);
		int FileExists(string filename, string drivePath = null);
	}
}
