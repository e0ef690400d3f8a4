using System;

namespace Pdf2JsonClient.Models
{
    /// <summary>What the service answers when a PDF is submitted: the id of the job and its status.</summary>
    public class __PdfAsyncResponseDTO
    {
        public string Ulid { get; set; }
        public string Status { get; set; }
        public string Message { get; set; }
    }

    /// <summary>
    /// One PDF's job on the service: "running" until EndDate is set, then "completed" with the filled-in
    /// template in JsonResult, or "error" with ErrorMessage. PdfFile is where the workbench keeps the PDF.
    /// </summary>
    public class __PdfResultDTO
    {
        public string Ulid { get; set; }
        public string Status { get; set; }
        public string Model { get; set; }
        public DateTimeOffset CreatedDate { get; set; }
        public DateTimeOffset? EndDate { get; set; }
        public double DurationSeconds { get; set; }
        public string ErrorMessage { get; set; }
        public string PdfFile { get; set; }
        public string Instructions { get; set; }
        public string JsonTemplate { get; set; }
        public string JsonResult { get; set; }
        public string JsonFile { get; set; }
    }

    /// <summary>The client that an API key was issued to.</summary>
    public class __ValidateKeyDTO
    {
        public string ClientName { get; set; }
        public string VatNumber { get; set; }
    }
}
