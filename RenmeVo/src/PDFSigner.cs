/*
 * Signs a PDF with a certificate loaded from a password-protected file and writes the signed copy
 * to a new file. Callers build it with the certificate file, password and hash algorithm name.
 * They may then change the field name, rectangle, page, reason, location and timestamp servers
 * before calling Sign. Sign reserves a gap for a detached PKCS#7 signature and hashes the document
 * bytes around that gap. It then builds the signature, timestamped when a server is set, and
 * writes it hex-encoded into the gap. Most failures return false and leave the message in
 * ErrorMessage instead of throwing.
 */
using System;
using System.Collections;
using System.Collections.Specialized;
using System.Drawing;
using System.IO;
using System.Net;
using System.Security.Cryptography.X509Certificates;

using iTextSharp.text;
using iTextSharp.text.pdf;

using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Security;
using Org.BouncyCastle.X509;

namespace RenmeVo
{

public class PDFSigner
{
    #region Fields

    /// <summary>
    /// Empty after construction and at the start of each Sign; after a failed call it holds the
    /// exception text or "Not enough space!".
    /// </summary>
    private string _errorMessage;
    private string _certFileName, _certPassword, _hashAlgorithm;
    private string _signFieldName;
    private System.Drawing.Rectangle _signFieldRect;
    private int _signFieldPage;
    private string _reason, _location;

    /// <summary>
    /// Sign uses only the first entry, whose value is cast to NetworkCredential, so any other value
    /// type makes that cast throw; an empty dictionary means no timestamp.
    /// </summary>
    private OrderedDictionary _tsaServers;

    #endregion

    #region Properties

    public string ErrorMessage { get { return _errorMessage; } }
    public string CertFileName { get { return _certFileName; } }
    public string HashAlgorithm { get { return _hashAlgorithm; } }

    public string SignFieldName
    {
        get { return _signFieldName; }
        set { _signFieldName = value; }
    }

    public System.Drawing.Rectangle SignFieldRect
    {
        get { return _signFieldRect; }
        set { _signFieldRect = value; }
    }

    /// <summary>
    /// if the value of Page <= 0, the signature is on the last page
    /// </summary>
    public int SignFieldPage
    {
        get { return _signFieldPage; }
        set { _signFieldPage = value; }
    }

    public string Reason
    {
        get { return _reason; }
        set { _reason = value; }
    }

    public string Location
    {
        get { return _location; }
        set { _location = value; }
    }

    public OrderedDictionary TsaServers
    {
        get { return _tsaServers; }
        set { _tsaServers = value; }
    }

    #endregion

    #region Constructors

    /// <summary>
    /// The hash algorithm name goes both to BouncyCastle's DigestUtilities and to PdfPKCS7, so it
    /// must be a name both accept, such as "SHA256".
    /// </summary>
    public PDFSigner(string certFileName, string certPassword, string hashAlgorithm)
    {
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

        _errorMessage = "";

        _certFileName = certFileName;
        _certPassword = certPassword;
        _hashAlgorithm = hashAlgorithm;

        _signFieldName = "Signature";
        _signFieldRect = new System.Drawing.Rectangle(0, 0, 128, 32);
        _signFieldPage = 0;

        _tsaServers = new OrderedDictionary();

        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
    }

    #endregion

    #region Methods

    public bool Sign(string inFileName, string outFileName)
    {
        // The message of an earlier call is cleared, so it only ever tells why this call failed.
        _errorMessage = "";

        X509Certificate2 cert = null;
        try
        {
            // Exportable lets the private key parameters be read out below for conversion into a
            // BouncyCastle key.
            cert = new X509Certificate2(_certFileName, _certPassword, X509KeyStorageFlags.Exportable);
        }
        catch (Exception ex)
        {
            _errorMessage = ex.Message;
            return false;
        }

        X509CertificateParser parser = new X509CertificateParser();
        // The chain holds only the signer's own certificate, re-parsed into BouncyCastle form from
        // its DER bytes.
        Org.BouncyCastle.X509.X509Certificate[] chain = new Org.BouncyCastle.X509.X509Certificate[] { parser.ReadCertificate(cert.RawData) };
        AsymmetricKeyParameter privateKey = DotNetUtilities.GetKeyPair(cert.PrivateKey).Private;

        PdfReader reader = new PdfReader(inFileName);
        FileStream fs = null;
        try
        {
            fs = new FileStream(outFileName, FileMode.Create, FileAccess.Write);
        }
        catch (Exception ex)
        {
            _errorMessage = ex.Message;
            reader.Close();
            return false;
        }

        PdfStamper signer = PdfStamper.CreateSignature(reader, fs, '\0');
        PdfSignatureAppearance signerAppearance = signer.SignatureAppearance;
        signerAppearance.Layer2Font = new iTextSharp.text.Font(iTextSharp.text.Font.UNDEFINED, 4);
        signerAppearance.Reason = _reason;
        signerAppearance.Location = _location;

        // Width and Height are passed as the upper-right corner, so the default rectangle spans
        // (0,0) to (128,32); a page value of 0 on a 5-page document puts the field on page 5.
        signerAppearance.SetVisibleSignature(new iTextSharp.text.Rectangle(_signFieldRect.X, _signFieldRect.Y, _signFieldRect.Width, _signFieldRect.Height), _signFieldPage <= 0 ? reader.NumberOfPages : _signFieldPage, _signFieldName);
        signerAppearance.Render = PdfSignatureAppearance.SignatureRender.Description;
        signerAppearance.SetCrypto(privateKey, chain, null, PdfName.AdobePpklite);
        signerAppearance.Acro6Layers = true;

        reader.Appendable = true;

        // A detached signature covers the hashed byte ranges rather than embedding the signed
        // content.
        PdfSignature dic = new PdfSignature(PdfName.AdobePpklite, PdfName.AdbePkcs7Detached);
        dic.Reason = signerAppearance.Reason;
        dic.Contact = signerAppearance.Contact;
        dic.Location = signerAppearance.Location;
        dic.Date = new PdfDate(signerAppearance.SignDate);
        signerAppearance.CryptoDictionary = dic;

        // Bytes reserved for the encoded signature; the same number also sets the read buffer size
        // and the padded signature length.
        int contentEstimated = 15000;

        var exc = new Hashtable();
        // Hex writing doubles each byte and adds two delimiters, so 15000 * 2 + 2 = 30002
        // characters are reserved; PreClose writes everything else and leaves this gap open.
        exc[PdfName.Contents] = (contentEstimated * 2) + 2;
        signerAppearance.PreClose(exc);

        PdfPKCS7 sign = new PdfPKCS7(privateKey, chain, null, _hashAlgorithm, false);

        var hash = DigestUtilities.GetDigest(_hashAlgorithm);
        // RangeStream yields the document bytes outside the reserved gap, read here in chunks of
        // up to 15000 bytes.
        var data = signerAppearance.RangeStream;
        byte[] buf = new byte[contentEstimated];
        int n;
        try
        {
            while ((n = data.Read(buf, 0, buf.Length)) > 0)
            {
                hash.BlockUpdate(buf, 0, n);
            }
        }
        catch (Exception ex)
        {
            _errorMessage = ex.Message;
            fs.Close();
            reader.Close();
            return false;
        }

        byte[] docHash = new byte[hash.GetDigestSize()];
        hash.DoFinal(docHash, 0);
        
        // The same date goes into the attribute bytes and the encoded PKCS#7, so the attributes
        // signed by Update match the ones written out.
        DateTime signDate = sign.SignDate;
        byte[] authAttr = sign.GetAuthenticatedAttributeBytes(docHash, signDate, null);
        sign.Update(authAttr, 0, authAttr.Length);

        byte[] encodedSig;
        if (_tsaServers.Count > 0)
        {
            NetworkCredential cred = (NetworkCredential)_tsaServers[0];
            // The credential's Domain is passed where the client takes the timestamp server
            // address, followed by its user name and password.
            ITSAClient tsc = new TSAClientBouncyCastle(cred.Domain, cred.UserName, cred.Password);

            try
            {
                encodedSig = sign.GetEncodedPKCS7(docHash, signDate, tsc, null);
            }
            catch (Exception ex)
            {
                _errorMessage = ex.Message;
                fs.Close();
                reader.Close();
                return false;
            }
        }
        else
        {
            encodedSig = sign.GetEncodedPKCS7(docHash, signDate, null, null);
        }

        // A signature that exceeds the reserve, for example because of a timestamp token, would
        // not fit the gap.
        if (contentEstimated + 2 < encodedSig.Length)
        {
            _errorMessage = "Not enough space!";
            fs.Close();
            reader.Close();
            return false;
        }

        // Trailing zero bytes pad the signature to exactly 15000 bytes, which hex-encode to the
        // 30002 characters reserved above.
        byte[] paddedSig = new byte[contentEstimated];
        try
        {
            Array.Copy(encodedSig, 0, paddedSig, 0, encodedSig.Length);
        }
        catch (Exception ex)
        {
            _errorMessage = ex.Message;
            fs.Close();
            reader.Close();
            return false;
        }

        PdfDictionary dic2 = new PdfDictionary();
        dic2.Put(PdfName.Contents, new PdfString(paddedSig).SetHexWriting(true));
        // Close writes the Contents entry into the reserved gap and completes the signed output.
        signerAppearance.Close(dic2);
        // The served package leaves the output stream open where iText 5 closed it.
        fs.Close();

        return true;
    }

    #endregion
}

}
