/*
 * Builds DevExpress reports from a .repx layout file and a DataTable, then previews or exports
 * them. Every method that takes a layout path first calls GetReportDocument, which loads the
 * layout, binds the table and generates the pages, so the later preview or export works on a
 * finished document. The PDF and XLSX exports also have overloads that take a ready XtraReport, so
 * a caller can generate once and write several files. A null options argument falls back to the
 * library's default export call. Exceptions from loading or exporting reach the caller, except in
 * the designer method.
 */
using DevExpress.Utils;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.UI;
using System;
using System.Data;
using System.Threading.Tasks;

namespace DxFW.Reports;

public class DxReports
{
    /// <summary>
    /// Opens the ribbon designer on a new empty report. Any exception goes to Alerts.Show, and that
    /// call's result is returned instead of the exception being thrown.
    /// </summary>
    public static bool ShowReportDesigner()
    {
        try
        {
            ReportDesignTool pReportDesignTool = new(new XtraReport());
            pReportDesignTool.ShowRibbonDesigner();

            return true;
        }
        catch (Exception ex)
        {
            return Alerts.Show(ex);
        }
    }

    /// <summary>
    /// DataSet is registered as a trusted type before loading, so a layout that stores a DataSet
    /// data source can be deserialized. DataSource is assigned after LoadLayout, so the given table
    /// replaces any source saved in the layout. CreateDocument runs last, so the generated pages
    /// reflect the layout, the name and the data.
    /// </summary>
    public static XtraReport GetReportDocument(string repxLayoutFileFullPath, DataTable dataSource, string displayName)
    {
        // Registrar el DataSet en la lista de confianza
        DeserializationSettings.RegisterTrustedClass(typeof(DataSet));

        XtraReport reportDoc = new();

        // load report template
        reportDoc.LoadLayout(repxLayoutFileFullPath);
        reportDoc.DisplayName = displayName;

        // assign datasource
        reportDoc.DataSource = dataSource;

        // ask report engine to create document
        reportDoc.CreateDocument();

        return reportDoc;
    }

    /// <summary>
    /// ShowPreview opens a non-modal window, so the method returns true without waiting for the
    /// user to close it.
    /// </summary>
    public static bool ShowPreview(string repxLayoutFileFullPath, DataTable dataSource, string displayName)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);

        // show report preview
        reportDoc.ShowPreview();

        return true;
    }

    /// <summary>
    /// Unlike ShowPreview, this blocks until the user closes the modal preview window.
    /// </summary>
    public static bool ShowPreviewDialog(string repxLayoutFileFullPath, DataTable dataSource, string displayName)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);

        // show report preview
        reportDoc.ShowPreviewDialog();

        return true;
    }

    /// <summary>
    /// Generates the document and delegates to the XtraReport overload, so both overloads apply the
    /// same null-options rule.
    /// </summary>
    public static bool ExportToPdf(string repxLayoutFileFullPath, DataTable dataSource, string displayName, string pdfFileFullPath, PdfExportOptions pdfOptions = null)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);
        return ExportToPdf(reportDoc, pdfFileFullPath, pdfOptions);
    }

    /// <summary>
    /// When pdfOptions is null, the parameterless export uses the report's own export options. The
    /// method either returns true or throws, and never returns false.
    /// </summary>
    public static bool ExportToPdf(XtraReport reportDoc, string pdfFileFullPath, PdfExportOptions pdfOptions = null)
    { 
        // export to pdf
        if (pdfOptions == null)
            reportDoc.ExportToPdf(pdfFileFullPath);
        else
            reportDoc.ExportToPdf(pdfFileFullPath, pdfOptions);
        
        return true;
    }

    /// <summary>
    /// Document generation in GetReportDocument runs synchronously before the first await. Only the
    /// file write is asynchronous.
    /// </summary>
    public static async Task<bool> ExportToPdfAsync(string repxLayoutFileFullPath, DataTable dataSource, string displayName, string pdfFileFullPath, PdfExportOptions pdfOptions = null)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);
        return await ExportToPdfAsync(reportDoc, pdfFileFullPath, pdfOptions);
    }

    public static async Task<bool> ExportToPdfAsync(XtraReport reportDoc, string pdfFileFullPath, PdfExportOptions pdfOptions = null)
    {
        // export to pdf
        if (pdfOptions == null)
            await reportDoc.ExportToPdfAsync(pdfFileFullPath);
        else
            await reportDoc.ExportToPdfAsync(pdfFileFullPath, pdfOptions);
        
        return true;
    }

    /// <summary>
    /// Generates the document and delegates to the XtraReport overload.
    /// </summary>
    public static bool ExportToXlsx(string repxLayoutFileFullPath, DataTable dataSource, string displayName, string xlsxFileFullPath, XlsxExportOptions xlsxOptions = null)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);
        return ExportToXlsx(reportDoc, xlsxFileFullPath, xlsxOptions);
    }

    /// <summary>
    /// When xlsxOptions is null, the report's own XLSX export settings apply. The method returns
    /// true or throws.
    /// </summary>
    public static bool ExportToXlsx(XtraReport reportDoc, string xlsxFileFullPath, XlsxExportOptions xlsxOptions = null)
    {
        if (xlsxOptions == null)
            reportDoc.ExportToXlsx(xlsxFileFullPath);
        else
            reportDoc.ExportToXlsx(xlsxFileFullPath, xlsxOptions);
        
        return true;
    }

    /// <summary>
    /// Unlike the PDF pair, this async XLSX export has no overload that takes a ready report. It
    /// always regenerates the document synchronously before the asynchronous write.
    /// </summary>
    public static async Task<bool> ExportXlsxToAsync(string repxLayoutFileFullPath, DataTable dataSource, string displayName, string xlsxFileFullPath, XlsxExportOptions xlsxOptions = null)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);
        if(xlsxOptions == null)
            await reportDoc.ExportToXlsxAsync(xlsxFileFullPath);
        else
            await reportDoc.ExportToXlsxAsync(xlsxFileFullPath, xlsxOptions);
        
        return true;
    }

    /// <summary>
    /// There is no overload that takes a ready report, so every DOCX export reloads the layout and
    /// regenerates the pages.
    /// </summary>
    public static bool ExportToDocx(string repxLayoutFileFullPath, DataTable dataSource, string displayName, string docxFileFullPath, DocxExportOptions docxOptions = null)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);

        // export to docx
        if (docxOptions == null)
            reportDoc.ExportToDocx(docxFileFullPath);
        else
            reportDoc.ExportToDocx(docxFileFullPath, docxOptions);
        
        return true;
    }

    /// <summary>
    /// As with the XLSX async method, the layout load and page generation run synchronously before
    /// the awaited write.
    /// </summary>
    public async static Task<bool> ExportDocxToAsync(string repxLayoutFileFullPath, DataTable dataSource, string displayName, string docxFileFullPath, DocxExportOptions docxOptions = null)
    {
        XtraReport reportDoc = GetReportDocument(repxLayoutFileFullPath, dataSource, displayName);
        if(docxOptions == null)
            await reportDoc.ExportToDocxAsync(docxFileFullPath);
        else
            await reportDoc.ExportToDocxAsync(docxFileFullPath, docxOptions);
        
        return true;
    }

}
