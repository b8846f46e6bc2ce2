using System.Net;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace RpcFramework.Utilities
{
    public static class CertificateHandling
    {
        /// <summary>
        /// Lets web requests accept the certificate that a processor signs itself (issuer and subject alike), which
        /// no authority vouches for and whose name rarely matches the address used; any other certificate must pass
        /// the usual checks.
        /// </summary>
        public static void SetupCertificateHandler()
        {
            ServicePointManager.ServerCertificateValidationCallback = AcceptSelfSigned;
        }

        private static bool AcceptSelfSigned(object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors errors)
        {
            return errors == SslPolicyErrors.None || (certificate != null && certificate.Subject == certificate.Issuer);
        }
    }
}
