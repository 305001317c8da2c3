// Stand-in für den Welrero-Server: liefert den Update-Baum der Formulare unter /FormulareBau/ und die REST-Endpunkte
// (Statistik, EmailTransfer, Ping; die Lizenz-Endpunkte antworten immer Result false) auf 127.0.0.1.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using GARRILIX.UpdateLib;
using Newtonsoft.Json;
using Normetor.FormularTypes;
using Normetor.FormularTypes.Request;
using Normetor.FormularTypes.Response;

namespace WelreroServer
{
    public static class Program
    {
        /// <summary>Der Port, den die App.config des Clients nennt.</summary>
        public const int DefaultPort = 47811;

        private static readonly object Sperre = new object();
        private static string _datenOrdner;
        private static string _baum;

        /// <summary>Aufruf: WelreroServer.exe [port] [datenordner]; ohne Datenordner der Ordner data neben dem Programm.</summary>
        public static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : DefaultPort;
            _datenOrdner = Path.GetFullPath(args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"));
            _baum = Path.Combine(_datenOrdner, "tree");
            BaumVorbereiten();

            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("Welrero-Server (Stand-in) auf http://127.0.0.1:{0}/, Daten in {1}", port, _datenOrdner);
            while (listener.IsListening)
            {
                var ctx = listener.GetContext();
                System.Threading.ThreadPool.QueueUserWorkItem(_ => Bearbeiten(ctx));
            }
        }

        /// <summary>Bereitet den Update-Baum aus data/forms mit dem UpdatePreparer des Projekts vor (verschlüsselt).</summary>
        private static void BaumVorbereiten()
        {
            var quelle = Path.Combine(_baum, "quelle");
            if (Directory.Exists(quelle)) Directory.Delete(quelle, true);
            Directory.CreateDirectory(quelle);
            foreach (var datei in Directory.GetFiles(Path.Combine(_datenOrdner, "forms")))
                File.Copy(datei, Path.Combine(quelle, Path.GetFileName(datei)));
            using (var preparer = new UpdatePreparer(quelle, _baum, "FormulareBau", "", "", true))
                preparer.PrepareDataForUpdate();
        }

        private static void Bearbeiten(HttpListenerContext ctx)
        {
            try
            {
                var pfad = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath);
                while (pfad.Contains("//")) pfad = pfad.Replace("//", "/");
                pfad = pfad.Replace("/./", "/");
                int ix = pfad.IndexOf("/FormulareBau/", StringComparison.OrdinalIgnoreCase);
                if (ix >= 0)
                {
                    Datei(ctx, pfad.Substring(ix + "/FormulareBau/".Length));
                    return;
                }
                string body;
                using (var rd = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    body = rd.ReadToEnd();
                var name = pfad.TrimEnd('/').Split('/').Last();
                if (Gleich(name, WebEndpoints.FuncStatistik))
                {
                    var request = JsonConvert.DeserializeObject<StatistikRequest>(body);
                    lock (Sperre) File.AppendAllText(Path.Combine(_datenOrdner, "statistik.jsonl"), JsonConvert.SerializeObject(request) + "\n", new UTF8Encoding(false));
                    Json(ctx, new SimpleResponse { Result = true });
                }
                else if (Gleich(name, WebEndpoints.FuncEmailTransfer))
                {
                    var request = JsonConvert.DeserializeObject<EmailTransferRequest>(body);
                    lock (Sperre)
                    {
                        var datei = Path.Combine(_datenOrdner, "mails.json");
                        var mails = File.Exists(datei) ? JsonConvert.DeserializeObject<Dictionary<int, string[]>>(File.ReadAllText(datei)) : new Dictionary<int, string[]>();
                        mails[request.KundeId] = (request.Mails ?? new string[0]).Where(m => !string.IsNullOrEmpty(m)).ToArray();
                        File.WriteAllText(datei + ".tmp", JsonConvert.SerializeObject(mails, Formatting.Indented), new UTF8Encoding(false));
                        if (File.Exists(datei)) File.Delete(datei);
                        File.Move(datei + ".tmp", datei);
                    }
                    Json(ctx, new SimpleResponse { Result = true });
                }
                else if (Gleich(name, WebEndpoints.FuncPing))
                {
                    Json(ctx, new SimpleResponse { Result = true });
                }
                else if (Gleich(name, WebEndpoints.FuncStartup) || Gleich(name, WebEndpoints.FuncStartup2) || Gleich(name, WebEndpoints.FuncRegister)
                    || Gleich(name, WebEndpoints.FuncRegister2) || Gleich(name, WebEndpoints.FuncDeRegister))
                {
                    // Dieser Stand-in hält keine Lizenzen: jede Anfrage wird gelesen und abgelehnt.
                    JsonConvert.DeserializeObject<Lizenz>(body);
                    Json(ctx, new LizenzResponse { Result = false });
                }
                else
                {
                    Status(ctx, 404);
                }
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex);
                Status(ctx, 500);
            }
        }

        private static bool Gleich(string a, string b) => string.Equals(a, b, StringComparison.OrdinalIgnoreCase);

        /// <summary>Version.xml, UpdateFileList.xml, Config.txt (falls vorhanden) und Files/…; alles andere 404.</summary>
        private static void Datei(HttpListenerContext ctx, string relativ)
        {
            bool erlaubt = relativ == "Version.xml" || relativ == "UpdateFileList.xml" || relativ == "Config.txt"
                || (relativ.StartsWith("Files/") && !relativ.Contains(".."));
            var datei = Path.Combine(_baum, "FormulareBau", relativ.Replace('/', Path.DirectorySeparatorChar));
            if (!erlaubt || !File.Exists(datei))
            {
                Status(ctx, 404);
                return;
            }
            var bytes = File.ReadAllBytes(datei);
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
            ctx.Response.Close();
        }

        private static void Json(HttpListenerContext ctx, object antwort)
        {
            var bytes = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(antwort));
            ctx.Response.ContentType = "application/json; charset=utf-8";
            ctx.Response.ContentLength64 = bytes.Length;
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
            ctx.Response.Close();
        }

        private static void Status(HttpListenerContext ctx, int status)
        {
            ctx.Response.StatusCode = status;
            ctx.Response.Close();
        }
    }
}
