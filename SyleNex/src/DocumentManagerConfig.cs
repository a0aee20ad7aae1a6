/*
 * A mutable settings bag; nothing here checks or defaults its properties, so each one stays null
 * or default until a caller sets it.
 */
namespace SyleNex
{
    public class DocumentManagerConfig
    {
        #region Properties
        public PrintMode Mode { get; set; }
        public string AppName { get; set; }
        public string Username { get; set; }
        public string ServerPath { get; set; }
        public string Database { get; set; }
        public string Cloud { get; set; }
        public string CloudClientId { get; set; }
        public string CloudClientSecret { get; set; }
        #endregion
    }
}
