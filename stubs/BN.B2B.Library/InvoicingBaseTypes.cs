// Stands in for the B2B portal's DTO library (BN.B2B.Library.InvoicingBaseTypes): the request
// and reply types that WebAPIB2BTest.B2BWebApiClient sends and reads as JSON.
using System;

namespace BN.B2B.Library.InvoicingBaseTypes
{
    public class Person_Type
    {
        public string CountryCode { get; set; }
        public string TaxId { get; set; }
    }

    public enum SendMode_Type
    {
        Partner
    }

    public class SendInvoiceFileRequest_Type
    {
        public string filename { get; set; }
        public byte[] file { get; set; }
        public SendMode_Type SendMode { get; set; }
    }

    public class SendInvoiceFileResponse_v1_Type
    {
        public Guid ArchiveId { get; set; }
    }

    public class FileIdentifier_Type
    {
        public Guid ArchiveId { get; set; }
        public string FileName { get; set; }
    }

    public class SendInvoiceFileResponse_Type
    {
        public string Result { get; set; }
    }

    public class MarkFileIdentifier_TypeV2
    {
    }

    public class ListFilesRequest_Type
    {
    }

    public class ListFilesResponse_Type
    {
    }
}
