using System;
using System.Net;
using System.Net.Sockets;
using System.IO;
using System.Threading;

namespace RpcFramework.Utilities
{
    /// <summary>
    /// A class for performing an asynchronous login request to an HTTPS url (that has a self signed certificate). 
    /// This will result in cookies being returned if the login request is successful, these cookies can then be used 
    /// to authenticate futher web requests to/from the domain.
    /// </summary>
    public class AsyncHttpsLoginRequest
    {
        private readonly string _reqUrl;
        private readonly NetworkCredential _credentials;
        private HttpWebRequest _request;
        private HttpWebResponse _loginResponse;
        private CookieContainer _cookies = new CookieContainer();
        public CookieContainer LoginCookies
        {
            get { return _cookies; }
        }

        #region Event Handlers

        public delegate void OperationTimeoutEventHandler();
        public delegate void RequestCompletedEventHandler(CookieContainer coockies);
        public delegate void RequestErrorEventHandler(string errorMessage);

        #endregion

        /// <summary>
        /// Constructor to create a new HTTPS aysnc login checking object.
        /// </summary>
        /// <param name="reqUrl">The URL to use in the login check, this will be the login URL for the system being connected to.</param>
        /// <param name="credentials">The account to log in with; none gives the default application login credentials.</param>
        public AsyncHttpsLoginRequest(string reqUrl, NetworkCredential credentials = null)
        {
            _reqUrl = reqUrl;
            _credentials = credentials ?? new NetworkCredential("admin", "<password>");

            // Always configure this class to ignore the SSL certificate being presented by the remote device.
            CertificateHandling.SetupCertificateHandler();
        }

        #region Events
        /// <summary>
        /// Event handler event for when requests have timed out
        /// </summary>
        public event OperationTimeoutEventHandler OperationTimeout;
        /// <summary>
        /// Event handler event for when login requests have completed
        /// </summary>
        public event RequestCompletedEventHandler RequestCompleted;
        /// <summary>
        /// Event handler event for when login requests through an error
        /// </summary>
        public event RequestErrorEventHandler RequestError;

        /// <summary>
        /// Async callback for when timeouts occur on login requests.
        /// </summary>
        /// <param name="state"></param>
        /// <param name="timedOut"></param>
        private void TimeoutCallback(object state, bool timedOut)
        {
            if (timedOut)
            {
                if (_request != null)
                {
                    try
                    {
                        _request.Abort();
                    }
                    catch (Exception)
                    {
                        // We don't care about errors when aborting the connection.
                    }
                }
                _request = null;
                _loginResponse = null;

                if (OperationTimeout != null) OperationTimeout();
            }
        }
        #endregion

        /// <summary>
        /// Create a login request to a URL, this will start a operation to the URL with the credentials given to the constructor.
        /// The timeout event will be fired if the operation times out.
        /// </summary>
        /// <param name="secondsTimeout">The timeout of the operation to the login url in seconds.</param>
        public void BeginLoginRequest(int secondsTimeout = 30)
        {
            if (secondsTimeout <= 0)
            {
                throw new ArgumentException("Seconds timeout of the login request must be at least 0 seconds.");
            }

            _cookies = new CookieContainer();

            _request = (HttpWebRequest)WebRequest.Create(_reqUrl);
            _request.Method = "GET";
            _request.Credentials = _credentials;
            _request.KeepAlive = true;
            _request.CookieContainer = new CookieContainer();
            IAsyncResult r = _request.BeginGetResponse(new AsyncCallback(RespCallback), _request);
            ThreadPool.RegisterWaitForSingleObject(r.AsyncWaitHandle,
            new WaitOrTimerCallback(TimeoutCallback), null, secondsTimeout * 1000, true);
        }

        /// <summary>
        /// Response handler callback for responses to the login requests.
        /// </summary>
        /// <param name="result"></param>
        private void RespCallback(IAsyncResult result)
        {
            try
            {
                // The request comes with the result: a timeout may have dropped _request meanwhile.
                _loginResponse = (HttpWebResponse)((HttpWebRequest)result.AsyncState).EndGetResponse(result);
                using (HttpWebResponse r = _loginResponse)
                {
                    foreach (Cookie cook in r.Cookies)
                    {
                        LoginCookies.Add(cook);
                    }

                    if (RequestCompleted != null) RequestCompleted(LoginCookies);
                }
            }
            catch (Exception ex)
            {
                // A request that the timeout aborted has already raised OperationTimeout.
                if (ex is WebException { Status: WebExceptionStatus.RequestCanceled }) return;
                if (RequestError != null) RequestError(ex.Message);
            }
            finally
            {
                _loginResponse = null;
                _request = null;
            }
        }
    }
}
