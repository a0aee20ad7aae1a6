/*
 * Two immutable record types describe a stored document: DocumentBodyEntity holds an id and two
 * byte arrays, and DocumentEntity holds the document's identifiers, type, status, print, sign and
 * email flags, who did each step and when, and a link to its body. Every property is get-only and
 * set once, by position, in the constructor, so changing a value means building a new instance.
 */
using System;

namespace SyleNex
{
    public class DocumentBodyEntity
    {
        #region Properties
        public string Id { get; }
        /// <summary>
        /// The constructor keeps the array references it receives, so later writes to the caller's
        /// arrays show through these properties.
        /// </summary>
        public byte[] DocData { get; }
        public byte[] DocDataDeleted { get; }
        #endregion

        public DocumentBodyEntity(string id, byte[] docData, byte[] docDataDeleted)
        {
            Id = id;
            DocData = docData;
            DocDataDeleted = docDataDeleted;
        }
    }

    public class DocumentEntity
    {
        #region Properties
        public string Id { get; }
        /// <summary>
        /// Nothing here checks Body for null, so code reading it must check.
        /// </summary>
        public DocumentBodyEntity Body { get; }
        public long DocId { get; }
        public short DocType { get; }
        public string DocCode { get; }
        public string Status { get; }
        public bool IsPrinted { get; }
        public bool IsSigned { get; }
        public bool IsEmailSent { get; }
        public DateTime IssuedAt { get; }
        public string IssuedBy { get; }
        /// <summary>
        /// DateTime is a value type, so these timestamps cannot be null; a caller with no such
        /// event must still pass some DateTime value.
        /// </summary>
        public DateTime DeletedAt { get; }
        public string DeletedBy { get; }
        public DateTime PrintedAt { get; }
        public string PrintedBy { get; }
        public DateTime SignedAt { get; }
        public string SignedBy { get; }
        public DateTime EmailSentAt { get; }
        public string EmailSentBy { get; }
        public string Hash { get; }
        public string Signature { get; }
        public string Uri { get; }
        public DateTime CreatedAt { get; }
        public string CreatedBy { get; }
        #endregion

        /// <summary>
        /// Arguments are assigned by position, so the many adjacent string and DateTime parameters
        /// must come in exactly this order; swapping two of the same type compiles but stores them
        /// in the wrong properties.
        /// </summary>
        public DocumentEntity(string id, DocumentBodyEntity body, long docId, short docType, string docCode, string status, 
            bool isPrinted, bool isSigned, bool isEmailSent, DateTime issuedAt, string issuedBy, DateTime deletedAt, string deletedBy, 
            DateTime printedAt, string printedBy, DateTime signedAt, string signedBy, DateTime emailSentAt, string emailSentBy, 
            string hash, string signature, string uri, DateTime createdAt, string createdBy)
        {
            Id = id;
            Body = body;
            DocId = docId;
            DocType = docType;
            DocCode = docCode;
            Status = status;
            IsPrinted = isPrinted;
            IsSigned = isSigned;
            IsEmailSent = isEmailSent;
            IssuedAt = issuedAt;
            IssuedBy = issuedBy;
            DeletedAt = deletedAt;
            DeletedBy = deletedBy;
            PrintedAt = printedAt;
            PrintedBy = printedBy;
            SignedAt = signedAt;
            SignedBy = signedBy;
            EmailSentAt = emailSentAt;
            EmailSentBy = emailSentBy;
            Hash = hash;
            Signature = signature;
            Uri = uri;
            CreatedAt = createdAt;
            CreatedBy = createdBy;
        }
    }
}
