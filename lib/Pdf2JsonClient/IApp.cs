using System.Threading.Tasks;
using Pdf2JsonClient.Models;
using VALRITO.Setup;

namespace Pdf2JsonClient
{
    /// <summary>An application of the PDF-to-JSON service: where the service is, its key, its setup and the service calls.</summary>
    public interface IApp
    {
        string Endpoint { get; set; }
        string AiModel { get; }
        string ApiKey { get; }
        /// <summary>The service method that converts a PDF (the last part of its address).</summary>
        string ProcessPdfMethod { get; set; }
        __Setup AppSetup { get; }
        /// <summary>Submits the PDF with the instructions and the JSON template to fill; the service's answer as JSON text.</summary>
        Task<string> ProcessPdfAsync(bool asyncMode, string pdfFile, string prompt, string jsonTemplate, string aiModel);
        __PdfAsyncResponseDTO GetPdfAsyncResponse(string json);
        Task<__PdfResultDTO> GetPdfResultAsync(string ulid);
        Task<__ValidateKeyDTO> GetValidateKeyAsync(string apiKey);
        Task<bool> IsEndpointAccesible();
    }
}
