// Stand-in for the iText 5 (iTextSharp 5.x) members that RenmeVo.PDFSigner calls and
// that no served package has. Each one hands the work on to the served iTextSharp.LGPLv2.Core
// package, whose types carry the same jobs under other names.
using System;
using System.Collections;
using System.util;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.X509;

namespace iTextSharp.text.pdf
{
    /// <summary>iText 5's PKCS#7 signature builder, over the served PdfPkcs7.</summary>
    public class PdfPKCS7 : PdfPkcs7
    {
        public PdfPKCS7(ICipherParameters privKey, X509Certificate[] certChain, object[] crlList, string hashAlgorithm, bool hasRsaData)
            : base(privKey, certChain, crlList, hashAlgorithm, hasRsaData)
        {
            SignDate = DateTime.Now;
        }

        /// <summary>The signing time put in the signed attributes; the time of construction.</summary>
        public new DateTime SignDate { get; set; }

        public byte[] GetAuthenticatedAttributeBytes(byte[] secondDigest, DateTime signingTime, byte[] ocsp)
        {
            return PdfPkcs7.GetAuthenticatedAttributeBytes(secondDigest, signingTime, ocsp);
        }

        public byte[] GetEncodedPKCS7(byte[] secondDigest, DateTime signingTime, ITSAClient tsaClient, byte[] ocsp)
        {
            return GetEncodedPkcs7(secondDigest, signingTime, tsaClient, ocsp);
        }
    }

    /// <summary>iText 5's RFC 3161 timestamp client interface.</summary>
    public interface ITSAClient : ITsaClient
    {
    }

    /// <summary>iText 5's timestamp client, over the served TsaClientBouncyCastle.</summary>
    public class TSAClientBouncyCastle : TsaClientBouncyCastle, ITSAClient
    {
        public TSAClientBouncyCastle(string url, string username, string password)
            : base(url, username, password)
        {
        }
    }

    public static class PdfSignatureAppearanceExtensions
    {
        /// <summary>iText 5's PreClose with the reserved sizes in a Hashtable keyed by PdfName.</summary>
        public static void PreClose(this PdfSignatureAppearance appearance, Hashtable exclusionSizes)
        {
            var sizes = new NullValueDictionary<PdfName, int>();
            foreach (DictionaryEntry entry in exclusionSizes)
            {
                sizes[(PdfName)entry.Key] = (int)entry.Value;
            }
            appearance.PreClose(sizes);
        }
    }
}
