using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;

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
    /// What a poll changes is notified, so that a grid showing the jobs shows it.
    /// </summary>
    public class __PdfResultDTO : INotifyPropertyChanged
    {
        private string _status, _errorMessage, _jsonResult;
        private DateTimeOffset? _endDate;
        private double _durationSeconds;

        public event PropertyChangedEventHandler PropertyChanged;

        public string Ulid { get; set; }
        public string Status { get => _status; set => Set(ref _status, value); }
        public string Model { get; set; }
        public DateTimeOffset CreatedDate { get; set; }
        public DateTimeOffset? EndDate { get => _endDate; set => Set(ref _endDate, value); }
        public double DurationSeconds { get => _durationSeconds; set => Set(ref _durationSeconds, value); }
        public string ErrorMessage { get => _errorMessage; set => Set(ref _errorMessage, value); }
        public string PdfFile { get; set; }
        public string Instructions { get; set; }
        public string JsonTemplate { get; set; }
        public string JsonResult { get => _jsonResult; set => Set(ref _jsonResult, value); }
        public string JsonFile { get; set; }

        private void Set<T>(ref T field, T value, [CallerMemberName] string property = null)
        {
            field = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(property));
        }
    }

    /// <summary>The client that an API key was issued to.</summary>
    public class __ValidateKeyDTO
    {
        public string ClientName { get; set; }
        public string VatNumber { get; set; }
    }
}
