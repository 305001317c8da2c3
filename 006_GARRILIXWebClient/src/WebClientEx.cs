/*
 * Extends WebClient so that each request gets the configured content type, an optional timeout and
 * disabled auto-redirect, plus optionally a Basic Authorization header and a proxy. GetWebRequest
 * records the latest request and clears the stored error response. The GetWebResponse overrides
 * store the response attached to a WebException before rethrowing. StatusCode and
 * StatusDescription read that error response, or else the last request's response, so they need a
 * request first.
 */
using System;
using System.Net;
using System.Text;

namespace GARRILIX.WebClient
{
  public class WebClientEx : System.Net.WebClient
  {
    public const string ContentType_ApplicationJson = "application/json";

    public const string ContentType_ApplicationXml = "application/xml";

    /// <summary>
    /// Set by GetWebRequest for every request, so it always refers to the most recent one.
    /// </summary>
    private WebRequest _lastRequest;

    /// <summary>
    /// The response that came with an HTTP error status of the most recent request; WebClient aborts
    /// such a request, so it cannot be read again.
    /// </summary>
    private WebResponse _lastErrorResponse;

    // Holds the content type
    public string ContentType { get; set; }

    // Holds the timeout, set after https://msdn.microsoft.com/en-us/library/system.net.webclient.timeout.aspx
    private TimeSpan _timeOut = TimeSpan.Zero;

    /// <summary>
    /// A null Proxy means no proxy; the other constructors keep WebClient's default proxy until
    /// SetProxySettings runs.
    /// </summary>
    public WebClientEx()
    {
      Proxy = null;
    }

    public WebClientEx(string contentType, NetworkCredential credential)
      : this(contentType)
    {
      // Added once, so the header goes with every request this instance makes.
      Headers.Add(HttpRequestHeader.Authorization, GetAuthHeader(credential));
    }


    public WebClientEx(string contentType)
    {
      ContentType = contentType;
    }

    /// <summary>
    /// The system proxy wins over an explicit address, and the port is optional. Credentials come
    /// from the process default, else from proxyUser, else none. Example: useSystemProxy false with
    /// address " " gives a null Proxy and a direct connection, and both authorization arguments are
    /// ignored.
    /// </summary>
    public void SetProxySettings(bool useSystemProxy, string proxyAddress, int? proxyPort, bool useProxyStandardAuthorization, string proxyUser, string proxyPassword)
    {
      IWebProxy proxy = null;

      if (useSystemProxy)
      {
        proxy = WebRequest.GetSystemWebProxy();
      }
      else if (!string.IsNullOrWhiteSpace(proxyAddress))
      {
        proxy = proxyPort != null ? new WebProxy(proxyAddress, proxyPort.Value) : new WebProxy(proxyAddress);
      }

      if (proxy != null)
      {
        if (useProxyStandardAuthorization)
        {
          proxy.Credentials = CredentialCache.DefaultCredentials;
        }
        else if (!string.IsNullOrEmpty(proxyUser))
        {
          proxy.Credentials = new NetworkCredential(proxyUser, proxyPassword);
        }
        else
        {
          proxy.Credentials = null;
        }
      }
      Proxy = proxy;
    }

    public HttpStatusCode StatusCode()
    {
      if (_lastRequest == null)
      {
        throw new InvalidOperationException("Unable to retrieve the status code, maybe you haven't made a request yet.");
      }

      // Prefers the stored error response because WebClient aborts a failed request; otherwise
      // asks GetWebResponse for the last request's response; a non-HTTP response yields Unused.
      return ((_lastErrorResponse ?? GetWebResponse(_lastRequest)) as HttpWebResponse)?.StatusCode ?? HttpStatusCode.Unused;
    }

    public string StatusDescription()
    {
      if (_lastRequest == null)
      {
        throw new InvalidOperationException("Unable to retrieve the status text, maybe you haven't made a request yet.");
      }

      return ((_lastErrorResponse ?? GetWebResponse(_lastRequest)) as HttpWebResponse)?.StatusDescription ?? string.Empty;
    }

    public string StatusCodeAndDescription()
    {
      // A 404 with description "Not Found" becomes "404 Not Found".
      return Convert.ToInt16(StatusCode()) + " " + StatusDescription();
    }

    public void SetTimeout(TimeSpan timeOut)
    {
      // Zero is reserved for "not set", so only values of at least 1 ms are accepted.
      if (timeOut.TotalMilliseconds < 1)
      {
        throw new ArgumentOutOfRangeException(nameof(timeOut), "Timeout has to be >1 ms");
      }

      _timeOut = timeOut;
    }

    public string PostXmlWithTimeout(string url, string body, TimeSpan timeout)
    {
      SetTimeout(timeout);

      ContentType = ContentType_ApplicationXml;
      var retVal = UploadData(url, Encoding.UTF8.GetBytes(body));
      return Encoding.UTF8.GetString(retVal);
    }

    protected override WebRequest GetWebRequest(Uri address)
    {
      _lastRequest = base.GetWebRequest(address);
      _lastErrorResponse = null;

      var httpWebRequest = _lastRequest as HttpWebRequest;
      if (httpWebRequest == null)
      {
        return _lastRequest;
      }

      if (_timeOut != TimeSpan.Zero)
      {
        // 2.5 s becomes 2500 ms; fractions of a millisecond are truncated. Without a call to
        // SetTimeout, the request keeps its own default timeout.
        httpWebRequest.Timeout = (int)_timeOut.TotalMilliseconds;
      }

      // to handle url redirects to the login page
      httpWebRequest.AllowAutoRedirect = false;
      
      // An empty ContentType leaves the request's content type as WebClient set it.
      if (!string.IsNullOrEmpty(ContentType))
      {
        httpWebRequest.ContentType = ContentType;
      }

      return _lastRequest;
    }

    protected override WebResponse GetWebResponse(WebRequest request)
    {
      try
      {
        return base.GetWebResponse(request);
      }
      catch (WebException ex)
      {
        // ex.Response is null when no response arrived at all; StatusCode then falls back to
        // asking GetWebResponse again.
        _lastErrorResponse = ex.Response;
        throw;
      }
    }

    protected override WebResponse GetWebResponse(WebRequest request, IAsyncResult result)
    {
      try
      {
        return base.GetWebResponse(request, result);
      }
      catch (WebException ex)
      {
        _lastErrorResponse = ex.Response;
        throw;
      }
    }

    private static string GetAuthHeader(NetworkCredential credential)
    {
      // User "a" and password "b" give "a:b", which yields "Basic YTpi"; ASCII encoding turns any
      // non-ASCII character into '?'.
      var authInfo = credential.UserName + ":" + credential.Password;
      return "Basic " + Convert.ToBase64String(Encoding.ASCII.GetBytes(authInfo));

    }

  }
}
