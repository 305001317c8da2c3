/*
 * Sends HTTP GET and POST requests through static helpers, serializing request objects to JSON and
 * deserializing JSON answers with Json.NET. Proxy settings live in static fields written by
 * SetProxySettings. Each request method creates a fresh WebClientEx, applies those settings,
 * sends, decodes the answer bytes as UTF-8 and disposes the client. Typed methods wrap the
 * matching raw method and deserialize its text. Every request method logs the URL and exception at
 * error level and rethrows, so a transport failure that passes through a typed wrapper produces
 * two log entries.
 */
using System;
using System.Net;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using GARRILIX.Logging2012;


namespace GARRILIX.WebClient
{
	public class RestClient
	{
    #region proxy settings

    /// <summary>
    /// Shared by every request on every thread; until SetProxySettings is called they hold false
    /// and null, which makes WebClientEx.SetProxySettings end with a null Proxy, so requests go
    /// direct.
    /// </summary>
    private static bool _useSystemProxy;
    private static string _proxyAddress;
    private static int? _proxyPort;
    private static bool _useProxyStandardAuthorization;
    private static string _proxyUser;
    private static string _proxyPassword;

    #endregion

    #region Get

    /// <summary>
    /// Deserializes the text from GetRaw into T; a JSON error is logged only here, while a download
    /// error is logged by GetRaw and then again here.
    /// </summary>
    public static T Get<T>(string url)
    {
      try
      {
        return JsonConvert.DeserializeObject<T>(GetRaw(url));
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei Get auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    public static string GetRaw(string url)
    {
      try
      {
        // A new client per call means no headers, content type or timeout carry over from an
        // earlier request; this constructor sets no content type for the GET.
        using (var wc = new WebClientEx())
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          // DownloadData throws WebException on an HTTP error status; the bytes are decoded as
          // UTF-8 whatever charset the server declares.
          var answer = wc.DownloadData(url);
          return Encoding.UTF8.GetString(answer);
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei GetRaw auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    /// <summary>
    /// Awaiting GetRawAsync lets its exceptions surface in this try block, where they are logged a
    /// second time.
    /// </summary>
    public static async Task<T> GetAsync<T>(string url)
    {
      try
      {
        return JsonConvert.DeserializeObject<T>(await GetRawAsync(url));
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei GetAsync auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    public static async Task<string> GetRawAsync(string url)
    {
      try
      {
        using (var wc = new WebClientEx())
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          // The using block disposes the client only after the awaited download has completed.
          var answer = await wc.DownloadDataTaskAsync(url);
          return Encoding.UTF8.GetString(answer);
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei GetRawAsync auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    /// <summary>
    /// Works like Get&lt;T&gt;(url), but the request carries a Basic Authorization header built
    /// from userName and password.
    /// </summary>
    public static T Get<T>(string url, string userName, string password)
    {
      try
      {
        return JsonConvert.DeserializeObject<T>(GetRaw(url, userName, password));
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei Get auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    public static string GetRaw(string url, string userName, string password)
    {
      try
      {
        // This constructor sets the JSON content type even for a GET and adds the Basic header;
        // the proxy it starts with is then replaced by SetProxySettings.
        using (var wc = new WebClientEx(WebClientEx.ContentType_ApplicationJson, new NetworkCredential(userName, password)))
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          var answer = wc.DownloadData(url);
          return Encoding.UTF8.GetString(answer);
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei GetRaw auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    #endregion

    #region Post

    /// <summary>
    /// Serializes objRequest to JSON, posts it through PostRaw and deserializes the answer into T.
    /// </summary>
    public static T Post<T>(string url, object objRequest)
    {
      try
      {
        return JsonConvert.DeserializeObject<T>(PostRaw(url, objRequest));
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei Post auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    public static string PostRaw(string url, object objRequest)
    {
      try
      {
        using (var wc = new WebClientEx())
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          // Has to be set before UploadData, because WebClientEx copies ContentType onto the
          // request only when the request is created.
          wc.ContentType = WebClientEx.ContentType_ApplicationJson;

          string jsonRequestBody = JsonConvert.SerializeObject(objRequest);
          // UploadData without a method argument sends a POST; the JSON text is encoded as UTF-8
          // by hand, so the client's Encoding plays no part.
          var answer = wc.UploadData(url, Encoding.UTF8.GetBytes(jsonRequestBody));

          return Encoding.UTF8.GetString(answer);
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostRaw auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    public static T Post<T>(string url, object objRequest, string userName, string password)
    {
      try
      {
        return JsonConvert.DeserializeObject<T>(PostRaw(url, objRequest, userName, password));
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei Post auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    public static string PostRaw(string url, object objRequest, string userName, string password)
    {
      try
      {
        // The credential constructor already sets the JSON content type, so there is no separate
        // ContentType assignment here.
        using (var wc = new WebClientEx(WebClientEx.ContentType_ApplicationJson, new NetworkCredential(userName, password)))
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          string jsonRequestBody = JsonConvert.SerializeObject(objRequest);
          var answer = wc.UploadData(url, Encoding.UTF8.GetBytes(jsonRequestBody));

          return Encoding.UTF8.GetString(answer);
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostRaw auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    public static async Task<T> PostAsync<T>(string url, object objRequest)
    {
      try
      {
        return JsonConvert.DeserializeObject<T>(await PostAsyncRaw(url, objRequest));
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostAsync auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    /// <summary>
    /// Async counterpart of PostRaw; its log entry uses the same PostAsync label as
    /// PostAsync&lt;T&gt;, so the two can't be told apart in the log.
    /// </summary>
    public static async Task<string> PostAsyncRaw(string url, object objRequest)
    {
      try
      {
        using (var wc = new WebClientEx())
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          wc.ContentType = WebClientEx.ContentType_ApplicationJson;

          string jsonRequestBody = JsonConvert.SerializeObject(objRequest);
          var answer = await wc.UploadDataTaskAsync(url, Encoding.UTF8.GetBytes(jsonRequestBody));

          return Encoding.UTF8.GetString(answer);
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostAsync auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    /// <summary>
    /// Posts objRequest with TypeNameHandling.All, so objects and collections in the JSON carry a
    /// "$type" property with their .NET type name, letting a Json.NET receiver rebuild the runtime
    /// types; the answer is awaited but discarded.
    /// </summary>
    public static async Task PostWithTypeNamesWithoutAnswerAsync<T>(string url, object objRequest)
    {
      try
      {
        using (var wc = new WebClientEx())
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          wc.ContentType = WebClientEx.ContentType_ApplicationJson;

          var serializerSettings = new JsonSerializerSettings
          {
            TypeNameHandling = TypeNameHandling.All
          };

          var jsonToSerialize = JsonConvert.SerializeObject(objRequest, serializerSettings);
          await wc.UploadDataTaskAsync(url, Encoding.UTF8.GetBytes(jsonToSerialize));
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostWithTypeNamesWithoutAnswerAsync auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }


    /// <summary>
    /// Waits for the POST to finish without reading the answer; an HTTP error status still throws
    /// and is logged.
    /// </summary>
    public static async Task PostWithoutAnswerAsync(string url, object objRequest)
    {
      try
      {
        using (var wc = new WebClientEx())
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          wc.ContentType = WebClientEx.ContentType_ApplicationJson;
          wc.Encoding = Encoding.UTF8;

          string jsonRequestBody = JsonConvert.SerializeObject(objRequest);
          await wc.UploadDataTaskAsync(url, Encoding.UTF8.GetBytes(jsonRequestBody));
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostWithoutAnswerAsync auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }

    /// <summary>
    /// Same as the overload above, with a Basic Authorization header from userName and password and
    /// the JSON content type set by the constructor.
    /// </summary>
    public static async Task PostWithoutAnswerAsync(string url, object objRequest, string userName, string password)
    {
      try
      {
        using (var wc = new WebClientEx(WebClientEx.ContentType_ApplicationJson, new NetworkCredential(userName, password)))
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          wc.Encoding = Encoding.UTF8;

          string jsonRequestBody = JsonConvert.SerializeObject(objRequest);
          await wc.UploadDataTaskAsync(url, Encoding.UTF8.GetBytes(jsonRequestBody));
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostWithoutAnswerAsync auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }
    }


    #endregion

    /// <summary>
    /// Sends body unchanged as UTF-8 with the XML content type and returns the answer as UTF-8
    /// text; nothing is serialized.
    /// </summary>
    public static string PostXml(string url, string body)
    {
      try
      {
        using (var wc = new WebClientEx())
        {
          wc.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);

          wc.ContentType = WebClientEx.ContentType_ApplicationXml;
          var answer = wc.UploadData(url, Encoding.UTF8.GetBytes(body));

          return Encoding.UTF8.GetString(answer);
        }
      }
      catch (Exception ex)
      {
        Logger.Message("Fehler bei PostXml auf URL " + url + " " + ex, eLevel.Error);
        throw;
      }

    }

    /// <summary>
    /// Replaces all six proxy values; a client already created keeps what it was given, and only
    /// requests started later use the new values.
    /// </summary>
    public static void SetProxySettings(bool useSystemProxy, string proxyAddress, int? proxyPort, bool useProxyStandardAuthorization, string proxyUser, string proxyPassword)
    {
      _useSystemProxy = useSystemProxy;
      _proxyAddress = proxyAddress;
      _proxyPort = proxyPort;
      _useProxyStandardAuthorization = useProxyStandardAuthorization;
      _proxyUser = proxyUser;
      _proxyPassword = proxyPassword;
    }
  }
}
