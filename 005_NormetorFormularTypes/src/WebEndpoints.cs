/*
 * Collects endpoint function names as string constants, so every caller uses the same spelling for
 * each.
 */
namespace Normetor.FormularTypes
{
    public class WebEndpoints
    {
        /// <summary>
        /// const values are copied into calling assemblies at compile time, so changing one
        /// requires rebuilding those assemblies.
        /// </summary>
        public const string FuncStatistik = "Statistik";
        public const string FuncStartup = "Startup";
        /// <summary>
        /// Startup2 and Register2 are strings distinct from Startup and Register, so callers must
        /// choose the exact name they need.
        /// </summary>
        public const string FuncStartup2 = "Startup2";
        public const string FuncRegister = "Register";
        public const string FuncRegister2 = "Register2";
        public const string FuncDeRegister = "DeRegister";
        public const string FuncFileTransfer = "FileTransfer";
        public const string FuncEmailTransfer = "EmailTransfer";
        public const string FuncRefresh = "Refresh";
        public const string FuncPing = "Ping";
    }
}
