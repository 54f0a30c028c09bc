using System;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace dalmera.Bancos.Bradesco.Security
{
    /// <summary>
    /// Signs a slip request for the X-Brad-Signature header.
    /// </summary>
    public static class Signer
    {
        /// <summary>
        /// RSA SHA-256 with the certificate's private key over the body, the access token, the
        /// nonce and the timestamp, one per line, in Base64. The same nonce and timestamp go in
        /// the X-Brad-Nonce and X-Brad-Timestamp headers, so the receiver can rebuild the text.
        /// </summary>
        public static string CreateXBradSignature(string token, string time, string json, long nonce, X509Certificate2 certificate)
        {
            string texto = json + "\n" + token + "\n" + nonce + "\n" + time;

            using (RSA rsa = certificate.GetRSAPrivateKey())
            {
                return Convert.ToBase64String(rsa.SignData(Encoding.UTF8.GetBytes(texto), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1));
            }
        }
    }
}
