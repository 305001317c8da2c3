// ReSharper disable InconsistentNaming

namespace Normetor.FormularTypes.Request
{
    public class FileTransferRequest
    {
        /// <summary>
        /// file name with extension and without path
        /// </summary>
        public string FileName { get; set; }

        /// <summary>
        /// A null or empty value reads as a delete in ToString, otherwise as a create.
        /// </summary>
        public string FileDataBase64 { get; set; }

        public override string ToString()
        {
            // Prints "löschen" for no data and "anlegen" otherwise.
            return "FileName: " + FileName + " " + (string.IsNullOrEmpty(FileDataBase64) ? "löschen" : "anlegen");
        }
     }
}
