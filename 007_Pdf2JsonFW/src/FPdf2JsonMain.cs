/*
 * Runs a desktop workflow that sends PDF files to a remote extraction service and lets the user
 * review and forward the results. PDFs arrive by drag and drop, a file dialog or a watched input
 * folder, and all three go through ProcessFilesAsync. Each file is uploaded, copied or moved into
 * the output folder under its returned ULID, and added to a pending list. WaitResults then polls
 * until every row has an end date. Selecting a completed row builds editable controls from its
 * JSON and shows the PDF. Processing a row raises cancellable events, runs the overridable
 * ProcessDocAsync and moves the row to the processed list.
 */
using DevExpress.Data.Filtering;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using Pdf2JsonClient;
using Pdf2JsonClient.Models;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Pdf2JsonFW
{
    public class FPdf2JsonMain : DevExpress.XtraEditors.XtraForm
    {
        #region PRIVADOS
        protected IApp _app;
        protected System.Windows.Forms.Timer _timerResults;
        /// <summary>
        /// Rows still being extracted or awaiting review; bound to GridControlDocs. It is created
        /// in the Shown handler, so it is null before the form is first shown.
        /// </summary>
        private BindingList<__PdfResultDTO> _results;
        /// <summary>
        /// Rows that have gone through ProcessDocAsync; bound to GridControlProcessed and also
        /// created in Shown.
        /// </summary>
        private BindingList<__PdfResultDTO> _processed;
        /// <summary>
        /// Template text of the last row whose layout was generated, paired with
        /// _lastXmlLayoutFileName to skip hashing when the template repeats.
        /// </summary>
        private string _lastJsonTemplate;
        /// <summary>
        /// Layout file path found for _lastJsonTemplate, or empty when no saved file existed; an
        /// empty value forces GenerateLayoutControls to compute the path again.
        /// </summary>
        private string _lastXmlLayoutFileName;
        /// <summary>
        /// Folder watcher bound to ChEscaner; null whenever the input path is blank or missing.
        /// Only CreateFolderScannerControl and DestroyFolderScannerControl replace it.
        /// </summary>
        private DxFW.Utils.__FolderScannerControls _folderScannerControls = null;
        #endregion PRIVADOS

        #region PROTECTED
        /// <summary>
        /// Supplies the instructions sent with each upload; subclasses can override it to provide
        /// the prompt from somewhere other than the memo.
        /// </summary>
        protected virtual string GetPrompt()
        {
            return MemoEditPrompt.Text;
        }
        /// <summary>
        /// Supplies the JSON template sent with each upload. Its text also selects the saved layout
        /// file, because GetXmlLayoutFileName hashes it.
        /// </summary>
        protected virtual string GetJsonTemplate()
        {
            return MemoEditJsonTemplate.Text;
        }
        /// <summary>
        /// Destination folder for uploaded PDFs and the folder GetPdfFileName looks in. A blank
        /// text box falls back to the system temp folder, so with an empty box a ULID of "X"
        /// resolves to the temp path plus "X.pdf".
        /// </summary>
        protected string OutputPath
        {
            get
            {
                var output = TOutputPath.Text;
                if (string.IsNullOrEmpty(output))
                {
                    output = Path.GetTempPath();
                }
                return output;
            }
        }
        #region OTROS_CONTROLES
        protected DevExpress.XtraTab.XtraTabPage XtraTabPagePrompt;
        protected DevExpress.XtraEditors.GroupControl GroupControlJsonTemplate;
        protected DevExpress.XtraEditors.PanelControl PanelControlBottom;
        protected DevExpress.XtraEditors.LabelControl LabelControlInfo;
        protected DevExpress.XtraEditors.LabelControl LabelControlTime;
        protected DevExpress.XtraEditors.SplitContainerControl SplitCResults;
        protected DevExpress.XtraEditors.SplitContainerControl splitContainerControl1;
        protected DevExpress.XtraEditors.GroupControl GroupControlDocs;
        protected DevExpress.XtraGrid.GridControl GridControlDocs;
        protected DevExpress.XtraGrid.Views.Grid.GridView GridControlDocsView;
        protected DevExpress.XtraEditors.GroupControl groupControl5;
        protected DevExpress.XtraEditors.MemoEdit MemoEditJsonResult;
        protected DevExpress.XtraEditors.GroupControl GroupControlDataEdit;
        protected DevExpress.XtraEditors.PanelControl PanelControlButtons;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonResultsRefresh;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonClear;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonAddFiles;
        protected DevExpress.XtraTab.XtraTabPage XtraTabPageProcessed;
        protected DevExpress.XtraEditors.GroupControl GroupControlProcessedDocs;
        protected DevExpress.XtraGrid.GridControl GridControlProcessed;
        protected DevExpress.XtraGrid.Views.Grid.GridView GridControlProcessedView;
        protected DevExpress.XtraTab.XtraTabPage XtraTabPageLog;
        protected DevExpress.XtraEditors.GroupControl GroupControlLog;
        protected DevExpress.XtraEditors.ListBoxControl ListBoxControlLog;
        protected DevExpress.XtraEditors.PanelControl panelControl4;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonCopyLog;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonClearLog;
        protected DevExpress.XtraEditors.MemoEdit MemoEditPrompt;
        protected DevExpress.XtraEditors.MemoEdit MemoEditJsonTemplate;
        protected DevExpress.XtraTab.XtraTabControl XtraTabC;
        protected DevExpress.XtraTab.XtraTabPage XtraTabPageSetup;
        protected DevExpress.XtraEditors.GroupControl GroupControlApi;
        protected DevExpress.XtraEditors.TextEdit TAiModel;
        protected DevExpress.XtraEditors.LabelControl LAiModel;
        protected DevExpress.XtraEditors.TextEdit TApiKey;
        protected DevExpress.XtraEditors.LabelControl labelControl2;
        protected DevExpress.XtraEditors.TextEdit TEndPoint;
        protected DevExpress.XtraEditors.LabelControl LEndPoint;
        protected DevExpress.XtraEditors.TextEdit TVatNumber;
        protected DevExpress.XtraEditors.LabelControl labelControl5;
        protected DevExpress.XtraEditors.TextEdit TClientName;
        protected DevExpress.XtraEditors.LabelControl labelControl4;
        protected DevExpress.XtraEditors.GroupControl TJsonResultsPath;
        protected DevExpress.XtraEditors.TextEdit TOutputPath;
        protected DevExpress.XtraEditors.LabelControl LOutputPath;
        protected DevExpress.XtraEditors.TextEdit TInputPath;
        protected DevExpress.XtraEditors.LabelControl LInputPath;
        protected DevExpress.XtraEditors.TextEdit TJsonResults;
        protected DevExpress.XtraEditors.LabelControl LJsonResults;
        protected DevExpress.XtraLayout.LayoutControl LayoutControlResults;
        protected DevExpress.XtraEditors.PanelControl PanelTopDataEdit;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonProcess;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonCustomizeLayout;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonSaveLayout;
        protected DevExpress.XtraLayout.LayoutControlGroup Root;
        protected DevExpress.XtraEditors.PanelControl panelControl3;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonClearProcessed;
        protected DevExpress.XtraEditors.SimpleButton SimpleButtonOpenProcessed;
        protected DevExpress.XtraTab.XtraTabPage XtraTabPageDocs;
        protected DevExpress.XtraEditors.SplitContainerControl SplitCEdicion;
        protected DevExpress.XtraEditors.SplitContainerControl SplitCProcessed;
        protected DevExpress.XtraEditors.GroupControl GroupControlPrompt;
        protected DevExpress.XtraEditors.SplitContainerControl SplitC3;
        protected DevExpress.XtraEditors.TextEdit TMethod;
        private DevExpress.XtraEditors.LabelControl LabelControlPooling;
        internal DevExpress.XtraEditors.CheckButton ChEscaner;
        protected DevExpress.XtraEditors.PanelControl PanelBottomDataEdit;
        protected DevExpress.XtraEditors.CheckEdit CheckEditKeepOriginalPdfs;
        protected DevExpress.XtraEditors.CheckEdit CheckEditAbrirPdf;
        #endregion OTROS_CONTROLES
        #endregion PROTECTED

        #region EVENTOS
        /// <summary>
        /// Raised before a reviewed row is processed; a handler can set Cancel to stop it.
        /// </summary>
        public event EventHandler<ProcessingDocEventArgs> ProcessingDocEvent;

        public class ProcessingDocEventArgs : EventArgs
        {
            public bool Cancel { get; set; }
            public __PdfResultDTO PdfResult { get; set; }
        }
        /// <summary>
        /// Raised after ProcessDocAsync finishes, before the row moves to the processed list.
        /// </summary>
        public event EventHandler<ProcessedDocEventArgs> DocProcessedEvent;

        public class ProcessedDocEventArgs : EventArgs
        {
            public __PdfResultDTO PdfResult { get; set; }
        }

        /// <summary>
        /// Raised before a processed PDF is opened; it reuses ProcessingDocEventArgs so handlers
        /// can cancel the open.
        /// </summary>
        public event EventHandler<ProcessingDocEventArgs> OpeningDocEvent;

        public event EventHandler<ProcessedDocEventArgs> DocOpenedEvent;

        /// <summary>
        /// Handlers run first and may cancel. The status check runs afterwards and throws for any
        /// status other than exactly "completed" (case-sensitive), whatever the handlers set. In
        /// that case the caller gets an exception rather than a cancel flag.
        /// </summary>
        protected virtual void OnProcessingDoc(__PdfResultDTO pdfResult, out bool cancel)
        {
            if (pdfResult == null) throw new ArgumentNullException(nameof(pdfResult));
            var handler = ProcessingDocEvent;
            var args = new ProcessingDocEventArgs { PdfResult = pdfResult };
            handler?.Invoke(this, args);
            cancel = args.Cancel;
            if (pdfResult.Status != "completed")
            {
                cancel = true;
                throw new Exception("El documento no está en estado 'completed': " + pdfResult.Ulid + " - " + pdfResult.Status);
            }
        }
        /// <summary>
        /// Runs after processing succeeds. It moves the row from _results to _processed and
        /// refreshes the detail area for whatever row is now selected. If the open-PDF option is
        /// checked, it opens the file stored in PdfFile. As an async void method, the caller does
        /// not wait for it to finish.
        /// </summary>
        protected virtual async void OnDocProcessed(__PdfResultDTO pdfResult)
        {
            var handler = DocProcessedEvent;
            var args = new ProcessedDocEventArgs { PdfResult = pdfResult };
            handler?.Invoke(this, args);
            // Removing the row from the bound list also removes it from the pending grid, so the
            // following ShowSelectedResult sees the new selection.
            this._results.Remove(pdfResult);
            this._processed.Add(pdfResult);
            await this.ShowSelectedResult();
            if (this.CheckEditAbrirPdf.Checked)
            {
                VALRITO.Sys.File.Execute(pdfResult.PdfFile, "", "");
            }
        }
        /// <summary>
        /// Gathers a cancel decision from OpeningDocEvent handlers; with no handlers, cancel is
        /// false.
        /// </summary>
        protected virtual void OnOpeningDoc(__PdfResultDTO pdfResult, out bool cancel)
        {
            var handler = OpeningDocEvent;
            var args = new ProcessingDocEventArgs { PdfResult = pdfResult };
            handler?.Invoke(this, args);
            cancel = args.Cancel;
        }
        /// <summary>
        /// Notifies listeners after OpenDoc has run, whether or not the file was found.
        /// </summary>
        protected virtual void OnDocOpened(__PdfResultDTO pdfResult)
        {
            var handler = DocOpenedEvent;
            var args = new ProcessedDocEventArgs { PdfResult = pdfResult };
            handler?.Invoke(this, args);
        }
        #endregion

        #region PROPIEDADES
        /// <summary>
        /// Uses the injected application object, or creates a default one on first access when none
        /// was supplied. The Shown handler reads this property before it uses _app directly, and
        /// that order is what guarantees _app is set by then.
        /// </summary>
        protected virtual IApp App
        {
            get
            {
                if (_app == null)
                {
                    _app = new __AppFW(null);
                }
                return _app;
            }
        }
        #endregion PROPIEDADES

        #region UTILS
        /// <summary>
        /// Unsubscribes before disposing so a disposed watcher cannot call back into the form. The
        /// method is harmless to call when no watcher exists and always returns true.
        /// </summary>
        private bool DestroyFolderScannerControl()
        {
            if (_folderScannerControls != null)
            {
                _folderScannerControls.GettingNewDoc -= FolderScannerControls_GettingNewDoc;
                _folderScannerControls.Dispose();
                _folderScannerControls = null;

            }
            return true;
        }
        /// <summary>
        /// Rebuilds the folder watcher from the current input path, so any previous watcher is torn
        /// down first. It returns false, and leaves no watcher, when the path is blank (the button
        /// is hidden) or the directory does not exist (the button is shown but disabled).
        /// </summary>
        private bool CreateFolderScannerControl()
        {
            DestroyFolderScannerControl();

            // Opcional: No mostrar el control si no hay carpeta configurada
            bool hasInputPath = !string.IsNullOrWhiteSpace(this.TInputPath.Text);

            // Visibilidad de la interfaz
            this.ChEscaner.Visible = hasInputPath;

            // Si no hay carpeta configurada, no hay nada más que hacer
            if (!hasInputPath)
            {
                return false;

            }

            // Habilitar solo si la carpeta existe
            this.ChEscaner.Enabled = System.IO.Directory.Exists(this.TInputPath.Text);

            // Si no existe, no instanciamos el control
            if (!this.ChEscaner.Enabled)
            {

                return false;
            }

            // The ChEscaner button is handed to the watcher, so the watcher controls scanning
            // through that button.
            _folderScannerControls = new DxFW.Utils.__FolderScannerControls(this.TInputPath.Text, true, false, this.ChEscaner);
            _folderScannerControls.GettingNewDoc += FolderScannerControls_GettingNewDoc;
            return true;
        }

        /// <summary>
        /// Each file found by the watcher is processed on its own, including the full
        /// result-polling wait, as if a single file had been dropped.
        /// </summary>
        private async void FolderScannerControls_GettingNewDoc(object sender, VALRITO.Sys.GettingNewDocEventArgs e)
        {
            string[] files = { e.FilePath };
            await ProcessFilesAsync(files);
        }
        #endregion UTILS

        public FPdf2JsonMain()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Use this constructor to supply the application object; the parameterless one leaves App
        /// to create a default.
        /// </summary>
        public FPdf2JsonMain(IApp app)
        {
            InitializeComponent();
            _app = app;

        }
        #region CONTROLES

        #region FORM

        /// <summary>
        /// Clears the status labels and restores the saved window position. It also lets the drop
        /// picture accept dragged files, matching the grid's AllowDrop setting.
        /// </summary>
        private void FPdf2JsonMain_Load(object sender, EventArgs e)
        {
            try
            {
                this.LabelControlInfo.Text = string.Empty;
                this.LabelControlTime.Text = string.Empty;
                DxFW.Forms.Position.Read(this, "", true);
                PictDrag.AllowDrop = true;
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        /// <summary>
        /// True only while ShowResultsGrid is running.
        /// </summary>
        private bool _fillingResults = false;
        /// <summary>
        /// Set by ShowResultsGrid when at least one row still has no end date; WaitResults reads it
        /// to decide whether to keep polling.
        /// </summary>
        private bool _pendingResults;
        /// <summary>
        /// HTTP failure caught by the last ShowResultsGrid call, or null. WaitResults rethrows it
        /// so its retry logic can inspect the message.
        /// </summary>
        private HttpRequestException _resultsHttpError;
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Does the startup work that needs the service, skipped in the designer. It loads settings
        /// into the editors, where a stored prompt or template replaces the resource default only
        /// when non-blank. It then binds both grids to fresh lists, validates the API key to fill
        /// client name and VAT number, and swaps button captions for icons. Finally it starts the
        /// folder watcher and shows the connection status label.
        /// </summary>
        private async void FPdf2JsonMain_Shown(object sender, EventArgs e)
        {
            if (this.DesignMode || (System.ComponentModel.LicenseManager.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime))
                return;
            try
            {
                this.TEndPoint.Text = this.App.Endpoint;
                this.TAiModel.Text = this.App.AiModel;
                this.TApiKey.Text = this.App.ApiKey;
                this.TMethod.Text = this.App.ProcessPdfMethod;
                TInputPath.Text = App.AppSetup.GetValue("InputPdfsPath", true, "");
                TOutputPath.Text = App.AppSetup.GetValue("ProcessedPdfsPath", true, "");
                CheckEditKeepOriginalPdfs.Checked = App.AppSetup.GetValue_bool("KeepOriginalPdfs", true);
                var jsonTemplate = App.AppSetup.GetValue("JsonTemplate", true, "");
                if (!String.IsNullOrWhiteSpace(jsonTemplate))
                {
                    this.MemoEditJsonTemplate.Text = jsonTemplate;
                }
                var prompt = App.AppSetup.GetValue("Prompt", true, "");
                if (!String.IsNullOrWhiteSpace(prompt))
                {
                    this.MemoEditPrompt.Text = prompt;
                }
                this._results = new BindingList<__PdfResultDTO>();
                this.GridControlDocs.DataSource = _results;
                // Hides the raw instruction, template and JSON columns; the unlock on the endpoint
                // label shows them again.
                ShowHideColumns(GridControlDocsView, false);
                this._processed = new BindingList<__PdfResultDTO>();
                this.GridControlProcessed.DataSource = _processed;
                ShowHideColumns(GridControlProcessedView, false);
                __ValidateKeyDTO dto = await App.GetValidateKeyAsync(App.ApiKey);
                this.TClientName.Text = dto.ClientName;
                this.TVatNumber.Text = dto.VatNumber;
                Log("*** Formulario OCR-AI cargado.");
                Log("*** Ruta PDF: " + OutputPath);
                // Each caption is cleared only when its icon was applied, so a button without an
                // image keeps its text.
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonResultsRefresh, DxFW.Images.ImageKeys.Refresh))
                {
                    this.SimpleButtonResultsRefresh.Text = "";
                }
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonAddFiles, DxFW.Images.ImageKeys.Add))
                {
                    this.SimpleButtonAddFiles.Text = "";
                }
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonClear, DxFW.Images.ImageKeys.Clear))
                {
                    this.SimpleButtonClear.Text = "";
                }
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonCustomizeLayout, DxFW.Images.ImageKeys.Edit))
                {
                    this.SimpleButtonCustomizeLayout.Text = "";
                }
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonSaveLayout, DxFW.Images.ImageKeys.Save))
                {
                    this.SimpleButtonSaveLayout.Text = "";
                }
                // The process button keeps its caption even when the icon loads.
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonProcess, DxFW.Images.ImageKeys.Start))
                {
                }
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonCopyLog, DxFW.Images.ImageKeys.Copy))
                {
                    this.SimpleButtonCopyLog.Text = "";
                }
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonClearLog, DxFW.Images.ImageKeys.Clear))
                {
                    this.SimpleButtonClearLog.Text = "";
                }
                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonOpenProcessed, DxFW.Images.ImageKeys.Open))
                {
                    this.SimpleButtonOpenProcessed.Text = "";
                }

                if (DxFW.Editors.Button.SetSvgImage(SimpleButtonClearProcessed, DxFW.Images.ImageKeys.Clear))
                {
                    this.SimpleButtonClearProcessed.Text = "";
                }
                if (DxFW.Editors.Button.SetSvgImage(ChEscaner, "Electronics_Scanner", 22, DevExpress.XtraEditors.ImageLocation.MiddleCenter, DxFW.Images.ImageKeys.ImagesFolder))
                {
                    this.ChEscaner.Text = "";
                }
                CreateFolderScannerControl();
                // _app is non-null here because the App property was read above.
                if (await this._app.IsEndpointAccesible())
                {
                    this.LCnxKO.Visible = false;
                    this.LCnxOK.Visible = true;
                }
                else
                {
                    this.LCnxOK.Visible = false;
                    this.LCnxKO.Visible = true;
                    DxFW.Alerts.Show("Error de conexión", "No se pudo conectar al endpoint configurado: " + App.Endpoint);
                }

            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        /// <summary>
        /// Columns are looked up by field name, so a data type without one of these four properties
        /// throws. That error is reported through an alert and the method returns false.
        /// </summary>
        private bool ShowHideColumns(DevExpress.XtraGrid.Views.Grid.GridView v, bool visible)
        {
            try
            {

                v.Columns["Instructions"].Visible = visible;
                v.Columns["JsonTemplate"].Visible = visible;
                v.Columns["JsonResult"].Visible = visible;
                v.Columns["JsonFile"].Visible = visible;
                return true;
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
                return false;
            }

        }
        /// <summary>
        /// Saves the window position for the next Load, then disposes the watcher so it stops
        /// raising events.
        /// </summary>
        private void FPdf2JsonMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                DxFW.Forms.Position.Save(this);
                DestroyFolderScannerControl();
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }
        #endregion FORM

        #region OTROS

        /// <summary>
        /// Polls the pending rows until none lacks an end date, then refreshes the selected row.
        /// With the defaults it waits 3000 ms, then polls every 1500 ms. An HTTP error whose
        /// message contains "429" doubles the interval, capped at 10000 ms (1500 to 3000, 6000,
        /// then 10000). Any other HTTP error propagates. The counter grows on every pass that does
        /// not finish, so the 31st unfinished pass throws TimeoutException.
        /// </summary>
        public async Task<bool> WaitResults(int initialDelay_ms = 3000, int intervalDelay_ms = 1500)
        {

            int intentos = 0;
            await Task.Delay(initialDelay_ms);
            while (true)
            {
                try
                {
                    // ShowResultsGrid catches its own exceptions and returns false; an HTTP
                    // error it records is thrown again here so the catch below handles it.
                    await ShowResultsGrid();
                    if (this._resultsHttpError != null) throw this._resultsHttpError;
                    // Si no están pendientes, cancelamos el polling.
                    if (!this._pendingResults)
                    {
                        await ShowSelectedResult();
                        return true;
                    }
                    await Task.Delay(intervalDelay_ms);
                }
                catch (HttpRequestException ex)
                {
                    if (ex.Message.Contains("429"))
                    {
                        // Incrementamos el tiempo de espera si detectamos error 429
                        intervalDelay_ms = Math.Min(intervalDelay_ms * 2, 10000); // Máximo 10s
                        System.Diagnostics.Debug.WriteLine($"Error 429 recibido. Aumentando espera a {intervalDelay_ms}ms");
                        await Task.Delay(intervalDelay_ms);
                    }
                    else
                    {
                        throw; // Si es otro error HTTP, lo lanzamos
                    }
                }
                intentos++;
                if (intentos > 30) throw new TimeoutException("El servidor tardó demasiado.");
            }
        }

        /// <summary>
        /// Maps a JSON template to a per-user layout file, so rows sharing the same template text
        /// share one saved layout. The path has the form &lt;user app
        /// data&gt;/STR/Pdf2JsonFW/DocsResultsLayout_&lt;hash&gt;.xml.
        /// </summary>
        protected string GetXmlLayoutFileName(string jsonTemplate)
        {
            var strHash = VALRITO.Types.Text.StrHash(jsonTemplate);
            var path = Path.Combine(VALRITO.Sys.Info.UserAppDataFolder, "STR", "Pdf2JsonFW");
            return Path.Combine(path, $"DocsResultsLayout_{strHash}.xml");
        }
        /// <summary>
        /// Returns empty for a blank ULID. Otherwise the path is built from OutputPath, not from
        /// the row's PdfFile, so changing the output folder afterwards changes where lookups point.
        /// </summary>
        protected string GetPdfFileName(string ulid)
        {
            if (string.IsNullOrWhiteSpace(ulid)) return string.Empty;
            return Path.Combine(OutputPath, ulid + ".pdf");
        }

        /// <summary>
        /// Uploads one PDF and adds its first server result to the pending list. A file whose
        /// extension is not .pdf in any letter case is rejected before anything is sent. The
        /// endpoint and method text boxes are copied into App first, so edits made after the admin
        /// unlock take effect on the next upload.
        /// </summary>
        private async Task<__PdfResultDTO> ProcessFileAsync(string file)
        {

            if (Path.GetExtension(file).ToLower() != ".pdf")
            {
                throw new Exception("El archivo no es un PDF: " + file);
            }
            var info = "Leyendo archivo: " + file;
            DxFW.Control_.SetPropertyValue(this.LabelControlInfo, "Text", info);
            this.Log(info);
            App.Endpoint = TEndPoint.Text;
            App.ProcessPdfMethod = this.TMethod.Text;
            String prompt = GetPrompt();
            String jsonTemplate = GetJsonTemplate();
            var model = this.TAiModel.Text;
            var json = await App.ProcessPdfAsync(true, file, prompt, jsonTemplate, model);

            var response = App.GetPdfAsyncResponse(json);
            var ulid = response.Ulid;
            // Mover (o copiar) el archivo a la carpeta de PDFs procesados
            var finalPath = Path.Combine(OutputPath, ulid + Path.GetExtension(file));
            if (CheckEditKeepOriginalPdfs.Checked)
            {
                System.IO.File.Copy(file, finalPath);
            }
            else
            {
                System.IO.File.Move(file, finalPath);
            }
            var msg = finalPath + " " + response.Status + " " + response.Message;
            DxFW.Alerts.Show("ULID", msg);
            DxFW.Control_.SetPropertyValue(this.LabelControlInfo, "Text", msg);
            // Insertar en la tabla de resultados

            var r = await App.GetPdfResultAsync(ulid);
            r.PdfFile = finalPath;
            // While the endpoint box is still locked, the model reported for the row is replaced
            // with a fixed label.
            if (!TEndPoint.Enabled)
            {
                r.Model = "QStrX_Beta";
            }
            Log($"{finalPath} {r.Status} UTC:{r.CreatedDate}");
            _results.Add(r);
            return r;

        }
        /// <summary>
        /// Makes one polling pass over the pending grid. Only rows without an end date are queried.
        /// A still-running result updates the row's elapsed seconds from its creation time, for
        /// example 42.5 when created 42.5 s ago. A finished result copies its error, duration, end
        /// date, JSON and status into the row. Errors are shown to the user and the method returns
        /// false, keeping any HTTP error for WaitResults.
        /// </summary>
        private async Task<bool> ShowResultsGrid()
        {
            this._fillingResults = true;
            this._pendingResults = false;
            this._resultsHttpError = null;
            try
            {
                LabelControlPooling.Visible = true;
                LabelControlPooling.Refresh();
                // Rows are read through the view, so the order and count follow the grid as
                // currently displayed.
                for (int i = 0; i < this.GridControlDocsView.RowCount; i++)
                {
                    var row = this.GridControlDocsView.GetRow(i) as __PdfResultDTO;
                    if (!row.EndDate.HasValue)
                    {
                        var r = await App.GetPdfResultAsync(row.Ulid);
                        if (r != null)
                        {
                            // Si el resultado no se ha completado, seguimos esperando.
                            if (!r.EndDate.HasValue)
                            {
                                _pendingResults = true;
                                var fechaUtc = DateTimeOffset.UtcNow;
                                var diferencia = fechaUtc - r.CreatedDate;
                                row.DurationSeconds = diferencia.TotalSeconds;
                            }
                            else
                            {
                                row.ErrorMessage = r.ErrorMessage;
                                row.DurationSeconds = r.DurationSeconds;
                                row.EndDate = r.EndDate;
                                row.JsonResult = r.JsonResult;
                                row.Status = r.Status;
                            }
                        }
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                this._resultsHttpError = ex as HttpRequestException;
                DxFW.Alerts.Show(ex);
                return false;
            }
            finally
            {
                this._fillingResults = false;
                // The "Analizando" label stays visible after the pass only if some row is still
                // pending.
                LabelControlPooling.Visible = _pendingResults;
            }
        }
        /// <summary>
        /// Clears only what this screen shows: the pending list, the JSON text, the generated
        /// editors and the PDF preview. Subclasses can override it.
        /// </summary>
        protected virtual bool ClearResults()
        {
            try
            {
                _results.Clear();
                this.MemoEditJsonResult.Text = string.Empty;
                this.LayoutControlResults.Controls.Clear();
                this.SplitCResults.Panel2.Controls.Clear();
                return true;
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
                return false;
            }

        }
        /// <summary>
        /// Returns the first selected row of the pending grid, or null when nothing is selected or
        /// the row is not a result object.
        /// </summary>
        private __PdfResultDTO GetSelectedRowResult()
        {
            if (this.GridControlDocsView.SelectedRowsCount > 0)
            {
                var selectedRow = this.GridControlDocsView.GetRow(this.GridControlDocsView.GetSelectedRows()[0]) as __PdfResultDTO;
                if (selectedRow != null)
                {
                    return selectedRow;
                }
            }
            return null;
        }
        /// <summary>
        /// Builds the editor controls for one row and applies any saved layout for its template. A
        /// null row just removes the controls. The cached file name is reused only when the
        /// template text is unchanged and the cache is non-empty; otherwise the name is recomputed.
        /// When no file exists, the cache is set to empty, so a layout saved later is found on the
        /// next call.
        /// </summary>
        private async Task<bool> GenerateLayoutControls(__PdfResultDTO row)
        {
            if (row == null)
            {
                DxFW.Layout_.RemoveControls(this.LayoutControlResults);
                return true;
            }
            var jsonTemplate = row.JsonTemplate;
            var jsonResult = row.JsonResult;
            this.MemoEditJsonResult.Text = jsonResult;
            // Controls are generated from the row's JSON before the layout is restored, since
            // restoring arranges controls that must already exist.
            await DxFW.Layout_.Json.GenerateControlsAsync(jsonResult, LayoutControlResults, false);
            string xmlLayoutFile;
            if ((_lastJsonTemplate == jsonTemplate) && (!String.IsNullOrWhiteSpace(_lastXmlLayoutFileName)))
            {
                xmlLayoutFile = this._lastXmlLayoutFileName;
            }
            else
            {
                xmlLayoutFile = GetXmlLayoutFileName(jsonTemplate);
            }
            if (System.IO.File.Exists(xmlLayoutFile))
            {
                this.LayoutControlResults.RestoreLayoutFromXml(xmlLayoutFile);
            }
            else
            {
                xmlLayoutFile = String.Empty;
            }
            this._lastJsonTemplate = jsonTemplate;
            this._lastXmlLayoutFileName = xmlLayoutFile;
            return true;
        }
        /// <summary>
        /// Shows the PDF for the row's ULID in the given panel; for a null row the file name passed
        /// on is empty.
        /// </summary>
        private bool ShowPdfFile(__PdfResultDTO row, Control containerControl)
        {
            var ulid = row?.Ulid;
            var pdfFile = GetPdfFileName(ulid);
            DxFW.Pdf.Helper.ShowPdf(containerControl, pdfFile);
            return true;
        }

        /// <summary>
        /// Uploads the files one after another and waits 800 ms synchronously between them. It then
        /// polls until all pending rows finish, starting with a 3000 ms delay. An exception from
        /// any upload stops the loop, and later files are not sent.
        /// </summary>
        public async Task<bool> ProcessFilesAsync(string[] files)
        {
            foreach (var file in files)
            {
                await ProcessFileAsync(file);
                System.Threading.Thread.Sleep(800);
            }
            await this.WaitResults(3000, 1500);
            return true;

        }
        /// <summary>
        /// Writes to the application logger and to the on-screen log with a local timestamp, then
        /// scrolls so the newest line is visible.
        /// </summary>
        private bool Log(string message)
        {
            try
            {
                VALRITO.Log.Logger.Info(message);
                this.ListBoxControlLog.Items.Add($"{DateTime.Now:yyyy-MM-dd HH:mm:ss} {message}");
                this.ListBoxControlLog.TopIndex = this.ListBoxControlLog.Items.Count - 1;
                return true;
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
                return false;
            }

        }

        /// <summary>
        /// Same selection rule as GetSelectedRowResult, applied to the processed grid.
        /// </summary>
        private __PdfResultDTO GetSelectedRowProcessed()
        {
            if (this.GridControlProcessedView.SelectedRowsCount > 0)
            {
                var selectedRow = this.GridControlProcessedView.GetRow(this.GridControlProcessedView.GetSelectedRows()[0]) as __PdfResultDTO;
                if (selectedRow != null)
                {
                    return selectedRow;
                }
            }
            return null;
        }
        /// <summary>
        /// Takes the selected pending row and reads the user's edits back from the generated
        /// controls into its JsonResult, then processes it. With nothing selected it warns and
        /// returns false.
        /// </summary>
        private async Task<bool> ProcessDocAsync_()
        {

            var r = GetSelectedRowResult();
            if (r == null)
            {
                DxFW.Alerts.Show("", "No hay documento seleccionado!");
                return false;
            }
            var jsonResult = DxFW.Layout_.LayoutToJsonConverter.GetJsonFromLayout(this.LayoutControlResults);
            r.JsonResult = jsonResult;
            return await ProcessDocAsync_(r);
        }
        /// <summary>
        /// Runs the processing sequence: log, ProcessingDocEvent (which may cancel or throw on a
        /// non-completed status), ProcessDocAsync, then OnDocProcessed. A cancel returns false
        /// before ProcessDocAsync runs.
        /// </summary>
        private async Task<bool> ProcessDocAsync_(__PdfResultDTO r)
        {

            this.Log("Procesando: " + r.Ulid);
            OnProcessingDoc(r, out var cancel);
            if (cancel)
            {
                this.Log("Procesamiento cancelado: " + r.Ulid);
                return false;
            }
            await ProcessDocAsync(r);
            OnDocProcessed(r);
            return true;

        }
        /// <summary>
        /// Default processing step. It only shows a summary of the row after a short delay and
        /// always returns true; subclasses override it to send the reviewed JSON elsewhere.
        /// </summary>
        public virtual async Task<bool> ProcessDocAsync(__PdfResultDTO r)
        {
            var info = $"ULID: {r.Ulid}\nStatus: {r.Status}\nCreated: {r.CreatedDate}\nDurationSeconds: {r.DurationSeconds}\nErrorMessage: {r.ErrorMessage}";
            await System.Threading.Tasks.Task.Delay(100);
            DxFW.Alerts.Show("ProcessDocAsync", r.Ulid, info);
            return true;
        }
        /// <summary>
        /// Wraps OpenDoc with the opening events. A cancel skips both OpenDoc and DocOpenedEvent.
        /// </summary>
        private bool OpenDoc_(__PdfResultDTO r)
        {
            OnOpeningDoc(r, out var cancel);
            if (cancel)
            {
                this.Log("Apertura cancelada: " + r.Ulid);
                return false;
            }
            var ok = OpenDoc(r);
            OnDocOpened(r);
            return ok;
        }
        /// <summary>
        /// Opens the ULID-named PDF in the output folder with the shell's default viewer. It warns
        /// and returns false if the file is missing.
        /// </summary>
        public virtual bool OpenDoc(__PdfResultDTO r)
        {
            var file = GetPdfFileName(r.Ulid);
            if (File.Exists(file))
            {
                var psi = new ProcessStartInfo
                {
                    FileName = file,
                    UseShellExecute = true
                };
                System.Diagnostics.Process.Start(psi);
                return true;
            }
            else
            {
                DxFW.Alerts.Show("OpenDoc", "El archivo no existe", file);
                return false;
            }
        }
        /// <summary>
        /// Refreshes the detail area for the selected pending row. Editors are generated only when
        /// the status is "Completed", compared without regard to case. Any other status clears the
        /// editors and JSON text. The PDF preview is shown for every selected row, whatever its
        /// status.
        /// </summary>
        private async Task<bool> ShowSelectedResult()
        {
            try
            {
                var row = GetSelectedRowResult();
                {
                    if ("Completed".Equals(row?.Status, StringComparison.InvariantCultureIgnoreCase))
                    {
                        await GenerateLayoutControls(row);
                    }
                    else
                    {
                        this.LayoutControlResults.Controls.Clear();
                        this.SplitCResults.Panel2.Controls.Clear();
                        this.MemoEditJsonResult.Text = string.Empty;
                    }

                }
                if (row != null)
                {
                    ShowPdfFile(row, this.SplitCResults.Panel2);
                }
                else
                {
                    this.SplitCResults.Panel2.Controls.Clear();
                }
                return true;
            }
            catch (Exception ex)
            {
                return DxFW.Alerts.Show(ex);
            }
        }
        /// <summary>
        /// Shows the selected processed row's PDF, or empties the preview when nothing is selected.
        /// </summary>
        private bool ShowSelectedProcessedFile()
        {
            try
            {
                var row = GetSelectedRowProcessed();
                if (row != null)
                {
                    ShowPdfFile(row, this.SplitCProcessed.Panel2);
                }
                else
                {
                    this.SplitCProcessed.Panel2.Controls.Clear();
                }
                return true;
            }
            catch (Exception ex)
            {
                return DxFW.Alerts.Show(ex);
            }
        }

        private async void GridControlResultsView_SelectionChanged(object sender, DevExpress.Data.SelectionChangedEventArgs e)
        {
            await ShowSelectedResult();
        }

        /// <summary>
        /// Runs one polling pass without waiting for completion, then redraws the selected row.
        /// </summary>
        private async void SimpleButtonResultsRefresh_Click(object sender, EventArgs e)
        {
            await ShowResultsGrid();
            await ShowSelectedResult();

        }
        /// <summary>
        /// Clears the list and shows the drop picture again. The polling pass then runs over an
        /// empty grid, which only resets the pending flag and hides the "Analizando" label.
        /// </summary>
        private async void SimpleButtonClear_Click(object sender, EventArgs e)
        {
            ClearResults();
            this.PictDrag.Visible = true;
            await ShowResultsGrid();
        }

        private async void SimpleButtonAddFiles_Click(object sender, EventArgs e)
        {
            await ShowSelectFilesDialog();
        }

        /// <summary>
        /// A null result means the dialog was cancelled, and nothing is processed. Otherwise the
        /// drop picture is hidden first, so the grid is visible while results arrive.
        /// </summary>
        private async Task<bool> ShowSelectFilesDialog()
        {
            try
            {
                string[] files = DxFW.Dialogs.Helper.ShowSelectFilesDialog("PDF Files|*.pdf", "");
                if (files == null)
                {
                    return false;
                }
                // Llamar al método existente para procesar los archivos
                this.PictDrag.Visible = false;
                return await ProcessFilesAsync(files);
            }
            catch (Exception ex)
            {
                return DxFW.Alerts.Show(ex);
            }
        }
        /// <summary>
        /// Opens the layout designer for the current editors. Its own save and load buttons are
        /// hidden, so layouts can only be stored through SimpleButtonSaveLayout, which this handler
        /// reveals. With no selection it flashes the button as failed and warns.
        /// </summary>
        private void SimpleButtonCustomizeLayout_Click(object sender, EventArgs e)
        {
            try
            {
                var row = GetSelectedRowResult();
                if (row == null)
                {
                    DxFW.Control_.SetAndResetActionButton(this.SimpleButtonCustomizeLayout, false);
                    DxFW.Alerts.Show("", "Seleccione un resultado para personalizar el layout.");

                    return;
                }
                // Desactivar el botón de guardar antes de abrir el formulario
                this.LayoutControlResults.OptionsCustomizationForm.ShowSaveButton = false;
                this.LayoutControlResults.OptionsCustomizationForm.ShowLoadButton = false;
                this.LayoutControlResults.ShowCustomizationForm();
                this.SimpleButtonSaveLayout.Visible = true;
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }

        }

        /// <summary>
        /// Saves the current arrangement under the file derived from the selected row's template.
        /// It asks for confirmation only when that file already exists. Clearing the cached name
        /// makes the next GenerateLayoutControls look the file up again. The folder is created
        /// first because SaveLayoutToXml needs it to exist.
        /// </summary>
        private void SimpleButtonSaveLayout_Click(object sender, EventArgs e)
        {
            try
            {
                var row = GetSelectedRowResult();
                if (row == null)
                {
                    DxFW.Control_.SetAndResetActionButton(this.SimpleButtonSaveLayout, false);
                    DxFW.Alerts.Show("", "Seleccione el documento");

                    return;
                }
                var xmlLayoutFile = GetXmlLayoutFileName(row.JsonTemplate.ToString());
                if (!System.IO.File.Exists(xmlLayoutFile) || (System.Windows.Forms.MessageBox.Show("¿Desea grabar el layout?\nSe reemplazará el anteriormente guardado\n\n\n" + xmlLayoutFile, "Docus", MessageBoxButtons.YesNo) == DialogResult.Yes))
                {
                    this._lastXmlLayoutFileName = String.Empty;
                    Directory.CreateDirectory(Path.GetDirectoryName(xmlLayoutFile));
                    this.LayoutControlResults.SaveLayoutToXml(xmlLayoutFile);
                    DxFW.Control_.SetAndResetActionButton(this.SimpleButtonSaveLayout, true);
                    this.SimpleButtonSaveLayout.Visible = false;
                }


            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }
        /// <summary>
        /// Shared by the grid and the drop picture: only file drops are accepted, and the grid is
        /// highlighted while one hovers.
        /// </summary>
        private void GridControlResults_DragEnter(object sender, System.Windows.Forms.DragEventArgs e)
        {
            try
            {
                if (e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop))
                {

                    e.Effect = System.Windows.Forms.DragDropEffects.Copy;
                    this.GridControlDocs.BackColor = System.Drawing.SystemColors.Highlight;
                }
                else
                {
                    e.Effect = System.Windows.Forms.DragDropEffects.None;
                }
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
            }
        }
        private async void PictDrag_DragDrop(object sender, DragEventArgs e)
        {
            await DocDragDropAsync(sender, e);
        }
        private async void GridControlResults_DragDrop(object sender, System.Windows.Forms.DragEventArgs e)
        {
            await DocDragDropAsync(sender, e);
        }
        /// <summary>
        /// Handles a drop on either target. It restores the grid colour, processes the dropped
        /// paths, then shows the drop picture again only if the grid ended up empty. Errors appear
        /// in a plain message box rather than the usual alert.
        /// </summary>
        private async Task<bool> DocDragDropAsync(object sender, System.Windows.Forms.DragEventArgs e)
        {
            try
            {
                this.PictDrag.Visible = false;
                this.GridControlDocs.BackColor = System.Drawing.SystemColors.Window;
                var files = (string[])e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop);
                bool ok = await ProcessFilesAsync(files);
                if (GridControlDocsView.RowCount > 0)
                {
                    this.PictDrag.Visible = false;
                
                }
                else
                {
                    this.PictDrag.Visible = true;
                  
                }
                return ok;
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                return false;
            }
        }
        /// <summary>
        /// Restores the normal grid colour when a drag leaves without dropping.
        /// </summary>
        private void GridControlResults_DragLeave(object sender, EventArgs e)
        {
            try
            {
                this.GridControlDocs.BackColor = System.Drawing.SystemColors.Window;
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);

            }
        }
        private void SimpleButtonClearLog_Click(object sender, EventArgs e)
        {
            try
            {
                if (System.Windows.Forms.MessageBox.Show("¿Desea limpiar el log de la aplicación?", "Confirmar", System.Windows.Forms.MessageBoxButtons.YesNo)
                    == System.Windows.Forms.DialogResult.Yes)
                {
                    this.ListBoxControlLog.Items.Clear();
                }
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }

        }

        private void SimpleButtonCopyLog_Click(object sender, EventArgs e)
        {
            DxFW.List.ListBox_.CopyList(ListBoxControlLog);
        }
        /// <summary>
        /// Flashes the button to show whether processing returned true; cancellation and "no
        /// selection" count as failure.
        /// </summary>
        private async void SimpleButtonProcess_Click(object sender, EventArgs e)
        {
            try
            {

                var ok = await ProcessDocAsync_();
                DxFW.Control_.SetAndResetActionButton((System.Windows.Forms.Control)sender, ok);
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }
        /// <summary>
        /// After clearing, the selection refresh finds no row and empties the preview panel.
        /// </summary>
        private void SimpleButtonClearProcessed_Click(object sender, EventArgs e)
        {
            try
            {
                if (System.Windows.Forms.MessageBox.Show("¿Desea limpiar la lista de procesados?", "Confirmar", System.Windows.Forms.MessageBoxButtons.YesNo)
                    == System.Windows.Forms.DialogResult.Yes)
                {
                    this._processed.Clear();
                    this.ShowSelectedProcessedFile();
                }
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        private void SimpleButtonOpenProcessed_Click(object sender, EventArgs e)
        {
            try
            {
                var row = GetSelectedRowProcessed();
                if (row != null)
                {
                    OpenDoc_(row);
                }
            }
            catch (Exception ex)
            {
                DxFW.Alerts.Show(ex);
            }
        }

        private void GridControlProcessedView_SelectionChanged(object sender, DevExpress.Data.SelectionChangedEventArgs e)
        {
            ShowSelectedProcessedFile();
        }

        /// <summary>
        /// Asks for a password and, when it matches the fixed value, unlocks the admin view. That
        /// view shows the model field, enables the method and endpoint boxes, and reveals the
        /// hidden JSON columns. Enabling the endpoint box also stops ProcessFileAsync from
        /// replacing the reported model.
        /// </summary>
        private void LEndPoint_DoubleClick(object sender, EventArgs e)
        {
            var pwd = DxFW.Dialogs.Helper.ShowInputBox("Clave STR:", "", "", "xxx", false, DxFW.Dialogs.InputDialogType.Password);
            if (pwd == "<ADMIN_PASSWORD>")
            {
                this.LAiModel.Visible = true;
                this.TAiModel.Visible = true;
                this.TMethod.Enabled = true;
                this.TEndPoint.Enabled = true;
                ShowHideColumns(GridControlProcessedView, true);
                ShowHideColumns(GridControlDocsView, true);
            }
        }

        /// <summary>
        /// Rebuilds the watcher each time focus leaves the input path box, so a new or corrected
        /// folder takes effect without restarting.
        /// </summary>
        private void TInputPath_Leave(object sender, EventArgs e)
        {
            CreateFolderScannerControl();
        }

        private async void PictDrag_Click(object sender, EventArgs e)
        {
            await ShowSelectFilesDialog();
        }

        /// <summary>
        /// Shown from the red connection label; it gives troubleshooting advice for the failed
        /// endpoint check.
        /// </summary>
        private void LCnxKO_Click(object sender, EventArgs e)
        {
            System.Windows.Forms.MessageBox.Show("No se pudo conectar al endpoint configurado\nPruebe a abrir la URL de test https://ocr-test.example desde otra red (por ejemplo su red móvil). Si la url responde, seguramente su firewall está bloqueando la conexión al servidor.", "Error de conexión", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
        }
        #endregion OTROS
        #endregion CONTROLES

        #region
        protected System.Windows.Forms.PictureBox PictDrag;
        protected DevExpress.XtraEditors.LabelControl LCnxKO;
        protected DevExpress.XtraEditors.LabelControl LCnxOK;

        #endregion

        #region DISEÑADOR
        /// <summary>
        /// Disposes the designer component container, then the base form.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the control tree and wires every event handler in this class. The prompt and
        /// template memos start with resource text, which Shown replaces only with non-blank stored
        /// settings. The drop picture and the pending grid share one DragEnter and DragLeave
        /// handler but have separate DragDrop handlers.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FPdf2JsonMain));
            this.XtraTabC = new DevExpress.XtraTab.XtraTabControl();
            this.XtraTabPageDocs = new DevExpress.XtraTab.XtraTabPage();
            this.SplitCResults = new DevExpress.XtraEditors.SplitContainerControl();
            this.SplitCEdicion = new DevExpress.XtraEditors.SplitContainerControl();
            this.splitContainerControl1 = new DevExpress.XtraEditors.SplitContainerControl();
            this.GroupControlDocs = new DevExpress.XtraEditors.GroupControl();
            this.PictDrag = new System.Windows.Forms.PictureBox();
            this.LabelControlPooling = new DevExpress.XtraEditors.LabelControl();
            this.GridControlDocs = new DevExpress.XtraGrid.GridControl();
            this.GridControlDocsView = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.PanelControlButtons = new DevExpress.XtraEditors.PanelControl();
            this.ChEscaner = new DevExpress.XtraEditors.CheckButton();
            this.SimpleButtonAddFiles = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonClear = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonResultsRefresh = new DevExpress.XtraEditors.SimpleButton();
            this.groupControl5 = new DevExpress.XtraEditors.GroupControl();
            this.MemoEditJsonResult = new DevExpress.XtraEditors.MemoEdit();
            this.GroupControlDataEdit = new DevExpress.XtraEditors.GroupControl();
            this.LayoutControlResults = new DevExpress.XtraLayout.LayoutControl();
            this.Root = new DevExpress.XtraLayout.LayoutControlGroup();
            this.PanelTopDataEdit = new DevExpress.XtraEditors.PanelControl();
            this.SimpleButtonSaveLayout = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonProcess = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonCustomizeLayout = new DevExpress.XtraEditors.SimpleButton();
            this.PanelBottomDataEdit = new DevExpress.XtraEditors.PanelControl();
            this.XtraTabPageProcessed = new DevExpress.XtraTab.XtraTabPage();
            this.SplitCProcessed = new DevExpress.XtraEditors.SplitContainerControl();
            this.GroupControlProcessedDocs = new DevExpress.XtraEditors.GroupControl();
            this.GridControlProcessed = new DevExpress.XtraGrid.GridControl();
            this.GridControlProcessedView = new DevExpress.XtraGrid.Views.Grid.GridView();
            this.panelControl3 = new DevExpress.XtraEditors.PanelControl();
            this.SimpleButtonOpenProcessed = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonClearProcessed = new DevExpress.XtraEditors.SimpleButton();
            this.XtraTabPagePrompt = new DevExpress.XtraTab.XtraTabPage();
            this.SplitC3 = new DevExpress.XtraEditors.SplitContainerControl();
            this.GroupControlPrompt = new DevExpress.XtraEditors.GroupControl();
            this.MemoEditPrompt = new DevExpress.XtraEditors.MemoEdit();
            this.GroupControlJsonTemplate = new DevExpress.XtraEditors.GroupControl();
            this.MemoEditJsonTemplate = new DevExpress.XtraEditors.MemoEdit();
            this.XtraTabPageSetup = new DevExpress.XtraTab.XtraTabPage();
            this.TJsonResultsPath = new DevExpress.XtraEditors.GroupControl();
            this.CheckEditAbrirPdf = new DevExpress.XtraEditors.CheckEdit();
            this.CheckEditKeepOriginalPdfs = new DevExpress.XtraEditors.CheckEdit();
            this.TJsonResults = new DevExpress.XtraEditors.TextEdit();
            this.LJsonResults = new DevExpress.XtraEditors.LabelControl();
            this.TOutputPath = new DevExpress.XtraEditors.TextEdit();
            this.LOutputPath = new DevExpress.XtraEditors.LabelControl();
            this.TInputPath = new DevExpress.XtraEditors.TextEdit();
            this.LInputPath = new DevExpress.XtraEditors.LabelControl();
            this.GroupControlApi = new DevExpress.XtraEditors.GroupControl();
            this.TMethod = new DevExpress.XtraEditors.TextEdit();
            this.TVatNumber = new DevExpress.XtraEditors.TextEdit();
            this.labelControl5 = new DevExpress.XtraEditors.LabelControl();
            this.TClientName = new DevExpress.XtraEditors.TextEdit();
            this.labelControl4 = new DevExpress.XtraEditors.LabelControl();
            this.TAiModel = new DevExpress.XtraEditors.TextEdit();
            this.LAiModel = new DevExpress.XtraEditors.LabelControl();
            this.TApiKey = new DevExpress.XtraEditors.TextEdit();
            this.labelControl2 = new DevExpress.XtraEditors.LabelControl();
            this.TEndPoint = new DevExpress.XtraEditors.TextEdit();
            this.LEndPoint = new DevExpress.XtraEditors.LabelControl();
            this.XtraTabPageLog = new DevExpress.XtraTab.XtraTabPage();
            this.GroupControlLog = new DevExpress.XtraEditors.GroupControl();
            this.ListBoxControlLog = new DevExpress.XtraEditors.ListBoxControl();
            this.panelControl4 = new DevExpress.XtraEditors.PanelControl();
            this.SimpleButtonCopyLog = new DevExpress.XtraEditors.SimpleButton();
            this.SimpleButtonClearLog = new DevExpress.XtraEditors.SimpleButton();
            this.LCnxKO = new DevExpress.XtraEditors.LabelControl();
            this.LCnxOK = new DevExpress.XtraEditors.LabelControl();
            this.PanelControlBottom = new DevExpress.XtraEditors.PanelControl();
            this.LabelControlInfo = new DevExpress.XtraEditors.LabelControl();
            this.LabelControlTime = new DevExpress.XtraEditors.LabelControl();
            ((System.ComponentModel.ISupportInitialize)(this.XtraTabC)).BeginInit();
            this.XtraTabC.SuspendLayout();
            this.XtraTabPageDocs.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCResults)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCResults.Panel1)).BeginInit();
            this.SplitCResults.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCResults.Panel2)).BeginInit();
            this.SplitCResults.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCEdicion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCEdicion.Panel1)).BeginInit();
            this.SplitCEdicion.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCEdicion.Panel2)).BeginInit();
            this.SplitCEdicion.Panel2.SuspendLayout();
            this.SplitCEdicion.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1.Panel1)).BeginInit();
            this.splitContainerControl1.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1.Panel2)).BeginInit();
            this.splitContainerControl1.Panel2.SuspendLayout();
            this.splitContainerControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlDocs)).BeginInit();
            this.GroupControlDocs.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictDrag)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlDocs)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlDocsView)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlButtons)).BeginInit();
            this.PanelControlButtons.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.groupControl5)).BeginInit();
            this.groupControl5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MemoEditJsonResult.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlDataEdit)).BeginInit();
            this.GroupControlDataEdit.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.LayoutControlResults)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.Root)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelTopDataEdit)).BeginInit();
            this.PanelTopDataEdit.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PanelBottomDataEdit)).BeginInit();
            this.XtraTabPageProcessed.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCProcessed)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCProcessed.Panel1)).BeginInit();
            this.SplitCProcessed.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCProcessed.Panel2)).BeginInit();
            this.SplitCProcessed.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlProcessedDocs)).BeginInit();
            this.GroupControlProcessedDocs.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlProcessed)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlProcessedView)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl3)).BeginInit();
            this.panelControl3.SuspendLayout();
            this.XtraTabPagePrompt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC3.Panel1)).BeginInit();
            this.SplitC3.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.SplitC3.Panel2)).BeginInit();
            this.SplitC3.Panel2.SuspendLayout();
            this.SplitC3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlPrompt)).BeginInit();
            this.GroupControlPrompt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MemoEditPrompt.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlJsonTemplate)).BeginInit();
            this.GroupControlJsonTemplate.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.MemoEditJsonTemplate.Properties)).BeginInit();
            this.XtraTabPageSetup.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TJsonResultsPath)).BeginInit();
            this.TJsonResultsPath.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.CheckEditAbrirPdf.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.CheckEditKeepOriginalPdfs.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TJsonResults.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TOutputPath.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TInputPath.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlApi)).BeginInit();
            this.GroupControlApi.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TMethod.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TVatNumber.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TClientName.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TAiModel.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TApiKey.Properties)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndPoint.Properties)).BeginInit();
            this.XtraTabPageLog.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlLog)).BeginInit();
            this.GroupControlLog.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.ListBoxControlLog)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl4)).BeginInit();
            this.panelControl4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlBottom)).BeginInit();
            this.PanelControlBottom.SuspendLayout();
            this.SuspendLayout();
            // 
            // XtraTabC
            // 
            this.XtraTabC.Dock = System.Windows.Forms.DockStyle.Fill;
            this.XtraTabC.Location = new System.Drawing.Point(0, 0);
            this.XtraTabC.Name = "XtraTabC";
            this.XtraTabC.SelectedTabPage = this.XtraTabPageDocs;
            this.XtraTabC.Size = new System.Drawing.Size(1062, 611);
            this.XtraTabC.TabIndex = 2;
            this.XtraTabC.TabPages.AddRange(new DevExpress.XtraTab.XtraTabPage[] {
            this.XtraTabPageDocs,
            this.XtraTabPageProcessed,
            this.XtraTabPagePrompt,
            this.XtraTabPageSetup,
            this.XtraTabPageLog});
            // 
            // XtraTabPageDocs
            // 
            this.XtraTabPageDocs.Controls.Add(this.SplitCResults);
            this.XtraTabPageDocs.Name = "XtraTabPageDocs";
            this.XtraTabPageDocs.Size = new System.Drawing.Size(1060, 586);
            this.XtraTabPageDocs.Text = "Documentos";
            // 
            // SplitCResults
            // 
            this.SplitCResults.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.SplitCResults.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitCResults.Location = new System.Drawing.Point(0, 0);
            this.SplitCResults.Name = "SplitCResults";
            this.SplitCResults.Panel1.Controls.Add(this.SplitCEdicion);
            this.SplitCResults.Panel1.Text = "Panel1";
            this.SplitCResults.Panel2.Text = "Panel2";
            this.SplitCResults.Size = new System.Drawing.Size(1060, 586);
            this.SplitCResults.SplitterPosition = 606;
            this.SplitCResults.TabIndex = 2;
            // 
            // SplitCEdicion
            // 
            this.SplitCEdicion.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitCEdicion.Horizontal = false;
            this.SplitCEdicion.Location = new System.Drawing.Point(0, 0);
            this.SplitCEdicion.Name = "SplitCEdicion";
            this.SplitCEdicion.Panel1.Controls.Add(this.splitContainerControl1);
            this.SplitCEdicion.Panel1.Text = "Panel1";
            this.SplitCEdicion.Panel2.Controls.Add(this.GroupControlDataEdit);
            this.SplitCEdicion.Panel2.Text = "Panel2";
            this.SplitCEdicion.Size = new System.Drawing.Size(606, 586);
            this.SplitCEdicion.SplitterPosition = 213;
            this.SplitCEdicion.TabIndex = 5;
            // 
            // splitContainerControl1
            // 
            this.splitContainerControl1.Collapsed = true;
            this.splitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.splitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainerControl1.Horizontal = false;
            this.splitContainerControl1.Location = new System.Drawing.Point(0, 0);
            this.splitContainerControl1.Name = "splitContainerControl1";
            this.splitContainerControl1.Panel1.Controls.Add(this.GroupControlDocs);
            this.splitContainerControl1.Panel1.Text = "Panel1";
            this.splitContainerControl1.Panel2.Controls.Add(this.groupControl5);
            this.splitContainerControl1.Panel2.Text = "Panel2";
            this.splitContainerControl1.PanelVisibility = DevExpress.XtraEditors.SplitPanelVisibility.Panel1;
            this.splitContainerControl1.Size = new System.Drawing.Size(606, 213);
            this.splitContainerControl1.SplitterPosition = 169;
            this.splitContainerControl1.TabIndex = 4;
            // 
            // GroupControlDocs
            // 
            this.GroupControlDocs.Controls.Add(this.PictDrag);
            this.GroupControlDocs.Controls.Add(this.LabelControlPooling);
            this.GroupControlDocs.Controls.Add(this.GridControlDocs);
            this.GroupControlDocs.Controls.Add(this.PanelControlButtons);
            this.GroupControlDocs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupControlDocs.Location = new System.Drawing.Point(0, 0);
            this.GroupControlDocs.Name = "GroupControlDocs";
            this.GroupControlDocs.Size = new System.Drawing.Size(606, 213);
            this.GroupControlDocs.TabIndex = 0;
            this.GroupControlDocs.Text = "Documentos (arrastre aquí los archivos PDF a procesar)";
            // 
            // PictDrag
            // 
            this.PictDrag.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.PictDrag.BackColor = System.Drawing.Color.Transparent;
            this.PictDrag.Location = new System.Drawing.Point(68, 49);
            this.PictDrag.Name = "PictDrag";
            this.PictDrag.Size = new System.Drawing.Size(500, 138);
            this.PictDrag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.PictDrag.TabIndex = 5;
            this.PictDrag.TabStop = false;
            this.PictDrag.Click += new System.EventHandler(this.PictDrag_Click);
            this.PictDrag.DragDrop += new System.Windows.Forms.DragEventHandler(this.PictDrag_DragDrop);
            this.PictDrag.DragEnter += new System.Windows.Forms.DragEventHandler(this.GridControlResults_DragEnter);
            this.PictDrag.DragLeave += new System.EventHandler(this.GridControlResults_DragLeave);
            // 
            // LabelControlPooling
            // 
            this.LabelControlPooling.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.LabelControlPooling.Appearance.ForeColor = System.Drawing.Color.Blue;
            this.LabelControlPooling.Appearance.Options.UseForeColor = true;
            this.LabelControlPooling.Location = new System.Drawing.Point(531, 4);
            this.LabelControlPooling.Name = "LabelControlPooling";
            this.LabelControlPooling.Size = new System.Drawing.Size(68, 13);
            this.LabelControlPooling.TabIndex = 3;
            this.LabelControlPooling.Text = "Analizando....";
            this.LabelControlPooling.Visible = false;
            // 
            // GridControlDocs
            // 
            this.GridControlDocs.AllowDrop = true;
            this.GridControlDocs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlDocs.Location = new System.Drawing.Point(43, 23);
            this.GridControlDocs.MainView = this.GridControlDocsView;
            this.GridControlDocs.Name = "GridControlDocs";
            this.GridControlDocs.Size = new System.Drawing.Size(561, 188);
            this.GridControlDocs.TabIndex = 0;
            this.GridControlDocs.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridControlDocsView});
            this.GridControlDocs.DragDrop += new System.Windows.Forms.DragEventHandler(this.GridControlResults_DragDrop);
            this.GridControlDocs.DragEnter += new System.Windows.Forms.DragEventHandler(this.GridControlResults_DragEnter);
            this.GridControlDocs.DragLeave += new System.EventHandler(this.GridControlResults_DragLeave);
            // 
            // GridControlDocsView
            // 
            this.GridControlDocsView.GridControl = this.GridControlDocs;
            this.GridControlDocsView.Name = "GridControlDocsView";
            this.GridControlDocsView.OptionsBehavior.Editable = false;
            this.GridControlDocsView.OptionsView.ColumnAutoWidth = false;
            this.GridControlDocsView.OptionsView.ShowGroupPanel = false;
            this.GridControlDocsView.SelectionChanged += new DevExpress.Data.SelectionChangedEventHandler(this.GridControlResultsView_SelectionChanged);
            // 
            // PanelControlButtons
            // 
            this.PanelControlButtons.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.PanelControlButtons.Controls.Add(this.ChEscaner);
            this.PanelControlButtons.Controls.Add(this.SimpleButtonAddFiles);
            this.PanelControlButtons.Controls.Add(this.SimpleButtonClear);
            this.PanelControlButtons.Controls.Add(this.SimpleButtonResultsRefresh);
            this.PanelControlButtons.Dock = System.Windows.Forms.DockStyle.Left;
            this.PanelControlButtons.Location = new System.Drawing.Point(2, 23);
            this.PanelControlButtons.Name = "PanelControlButtons";
            this.PanelControlButtons.Size = new System.Drawing.Size(41, 188);
            this.PanelControlButtons.TabIndex = 1;
            // 
            // ChEscaner
            // 
            this.ChEscaner.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleLeft;
            this.ChEscaner.ImageOptions.SvgImageSize = new System.Drawing.Size(22, 22);
            this.ChEscaner.Location = new System.Drawing.Point(2, 80);
            this.ChEscaner.Name = "ChEscaner";
            this.ChEscaner.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.ChEscaner.Size = new System.Drawing.Size(35, 36);
            this.ChEscaner.TabIndex = 49;
            this.ChEscaner.Text = "E";
            this.ChEscaner.ToolTip = "Escanear documentos";
            this.ChEscaner.Visible = false;
            // 
            // SimpleButtonAddFiles
            // 
            this.SimpleButtonAddFiles.Appearance.Font = new System.Drawing.Font("Tahoma", 12F);
            this.SimpleButtonAddFiles.Appearance.Options.UseFont = true;
            this.SimpleButtonAddFiles.Location = new System.Drawing.Point(2, 42);
            this.SimpleButtonAddFiles.Name = "SimpleButtonAddFiles";
            this.SimpleButtonAddFiles.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonAddFiles.Size = new System.Drawing.Size(35, 36);
            this.SimpleButtonAddFiles.TabIndex = 2;
            this.SimpleButtonAddFiles.Text = "+";
            this.SimpleButtonAddFiles.ToolTip = "Seleccionar archivos PDF";
            this.SimpleButtonAddFiles.Click += new System.EventHandler(this.SimpleButtonAddFiles_Click);
            // 
            // SimpleButtonClear
            // 
            this.SimpleButtonClear.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.SimpleButtonClear.Appearance.Font = new System.Drawing.Font("Tahoma", 8F);
            this.SimpleButtonClear.Appearance.Options.UseFont = true;
            this.SimpleButtonClear.Location = new System.Drawing.Point(2, 147);
            this.SimpleButtonClear.Name = "SimpleButtonClear";
            this.SimpleButtonClear.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonClear.Size = new System.Drawing.Size(35, 36);
            this.SimpleButtonClear.TabIndex = 1;
            this.SimpleButtonClear.Text = "Clear";
            this.SimpleButtonClear.ToolTip = "Borrar resultados\r\n\r\nLos resultados seguirán siendo procesados y accesibles en el servidor.\r\nLos resultados solo se borran a nivel de visualización en esta pantalla.";
            this.SimpleButtonClear.Click += new System.EventHandler(this.SimpleButtonClear_Click);
            // 
            // SimpleButtonResultsRefresh
            // 
            this.SimpleButtonResultsRefresh.Appearance.Font = new System.Drawing.Font("Tahoma", 12F);
            this.SimpleButtonResultsRefresh.Appearance.Options.UseFont = true;
            this.SimpleButtonResultsRefresh.Location = new System.Drawing.Point(2, 4);
            this.SimpleButtonResultsRefresh.Name = "SimpleButtonResultsRefresh";
            this.SimpleButtonResultsRefresh.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonResultsRefresh.Size = new System.Drawing.Size(35, 36);
            this.SimpleButtonResultsRefresh.TabIndex = 0;
            this.SimpleButtonResultsRefresh.Text = "=";
            this.SimpleButtonResultsRefresh.ToolTip = "Actualizar listado (pooling)";
            this.SimpleButtonResultsRefresh.Click += new System.EventHandler(this.SimpleButtonResultsRefresh_Click);
            // 
            // groupControl5
            // 
            this.groupControl5.Controls.Add(this.MemoEditJsonResult);
            this.groupControl5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.groupControl5.Location = new System.Drawing.Point(0, 0);
            this.groupControl5.Name = "groupControl5";
            this.groupControl5.Size = new System.Drawing.Size(0, 0);
            this.groupControl5.TabIndex = 1;
            this.groupControl5.Text = "Resultado JSON";
            // 
            // MemoEditJsonResult
            // 
            this.MemoEditJsonResult.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MemoEditJsonResult.Location = new System.Drawing.Point(0, 22);
            this.MemoEditJsonResult.Name = "MemoEditJsonResult";
            this.MemoEditJsonResult.Size = new System.Drawing.Size(0, 0);
            this.MemoEditJsonResult.TabIndex = 1;
            // 
            // GroupControlDataEdit
            // 
            this.GroupControlDataEdit.Controls.Add(this.LayoutControlResults);
            this.GroupControlDataEdit.Controls.Add(this.PanelTopDataEdit);
            this.GroupControlDataEdit.Controls.Add(this.PanelBottomDataEdit);
            this.GroupControlDataEdit.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupControlDataEdit.Location = new System.Drawing.Point(0, 0);
            this.GroupControlDataEdit.Name = "GroupControlDataEdit";
            this.GroupControlDataEdit.Size = new System.Drawing.Size(606, 363);
            this.GroupControlDataEdit.TabIndex = 2;
            this.GroupControlDataEdit.Text = "Edición de datos";
            // 
            // LayoutControlResults
            // 
            this.LayoutControlResults.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LayoutControlResults.Location = new System.Drawing.Point(2, 63);
            this.LayoutControlResults.Name = "LayoutControlResults";
            this.LayoutControlResults.Root = this.Root;
            this.LayoutControlResults.Size = new System.Drawing.Size(602, 266);
            this.LayoutControlResults.TabIndex = 0;
            this.LayoutControlResults.Text = "layoutControl1";
            // 
            // Root
            // 
            this.Root.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True;
            this.Root.GroupBordersVisible = false;
            this.Root.Name = "Root";
            this.Root.Size = new System.Drawing.Size(602, 266);
            this.Root.TextVisible = false;
            // 
            // PanelTopDataEdit
            // 
            this.PanelTopDataEdit.Controls.Add(this.SimpleButtonSaveLayout);
            this.PanelTopDataEdit.Controls.Add(this.SimpleButtonProcess);
            this.PanelTopDataEdit.Controls.Add(this.SimpleButtonCustomizeLayout);
            this.PanelTopDataEdit.Dock = System.Windows.Forms.DockStyle.Top;
            this.PanelTopDataEdit.Location = new System.Drawing.Point(2, 23);
            this.PanelTopDataEdit.Name = "PanelTopDataEdit";
            this.PanelTopDataEdit.Size = new System.Drawing.Size(602, 40);
            this.PanelTopDataEdit.TabIndex = 1;
            // 
            // SimpleButtonSaveLayout
            // 
            this.SimpleButtonSaveLayout.Location = new System.Drawing.Point(46, 3);
            this.SimpleButtonSaveLayout.Name = "SimpleButtonSaveLayout";
            this.SimpleButtonSaveLayout.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonSaveLayout.Size = new System.Drawing.Size(35, 32);
            this.SimpleButtonSaveLayout.TabIndex = 3;
            this.SimpleButtonSaveLayout.Text = "Save";
            this.SimpleButtonSaveLayout.ToolTip = "Guardar la disposición de controles actual";
            this.SimpleButtonSaveLayout.Visible = false;
            this.SimpleButtonSaveLayout.Click += new System.EventHandler(this.SimpleButtonSaveLayout_Click);
            // 
            // SimpleButtonProcess
            // 
            this.SimpleButtonProcess.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.SimpleButtonProcess.Location = new System.Drawing.Point(484, 3);
            this.SimpleButtonProcess.Name = "SimpleButtonProcess";
            this.SimpleButtonProcess.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonProcess.Size = new System.Drawing.Size(113, 32);
            this.SimpleButtonProcess.TabIndex = 2;
            this.SimpleButtonProcess.Text = "F3 - Procesar";
            this.SimpleButtonProcess.ToolTip = "Procesar archivo";
            this.SimpleButtonProcess.Click += new System.EventHandler(this.SimpleButtonProcess_Click);
            // 
            // SimpleButtonCustomizeLayout
            // 
            this.SimpleButtonCustomizeLayout.Location = new System.Drawing.Point(5, 3);
            this.SimpleButtonCustomizeLayout.Name = "SimpleButtonCustomizeLayout";
            this.SimpleButtonCustomizeLayout.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonCustomizeLayout.Size = new System.Drawing.Size(35, 32);
            this.SimpleButtonCustomizeLayout.TabIndex = 1;
            this.SimpleButtonCustomizeLayout.Text = "C";
            this.SimpleButtonCustomizeLayout.ToolTip = "Configurar disposición de controles";
            this.SimpleButtonCustomizeLayout.Click += new System.EventHandler(this.SimpleButtonCustomizeLayout_Click);
            // 
            // PanelBottomDataEdit
            // 
            this.PanelBottomDataEdit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple;
            this.PanelBottomDataEdit.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.PanelBottomDataEdit.Location = new System.Drawing.Point(2, 329);
            this.PanelBottomDataEdit.Name = "PanelBottomDataEdit";
            this.PanelBottomDataEdit.Size = new System.Drawing.Size(602, 32);
            this.PanelBottomDataEdit.TabIndex = 2;
            this.PanelBottomDataEdit.Visible = false;
            // 
            // XtraTabPageProcessed
            // 
            this.XtraTabPageProcessed.Controls.Add(this.SplitCProcessed);
            this.XtraTabPageProcessed.Name = "XtraTabPageProcessed";
            this.XtraTabPageProcessed.Size = new System.Drawing.Size(1060, 586);
            this.XtraTabPageProcessed.Text = "Procesados";
            // 
            // SplitCProcessed
            // 
            this.SplitCProcessed.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2;
            this.SplitCProcessed.Dock = System.Windows.Forms.DockStyle.Fill;
            this.SplitCProcessed.Location = new System.Drawing.Point(0, 0);
            this.SplitCProcessed.Name = "SplitCProcessed";
            this.SplitCProcessed.Panel1.Controls.Add(this.GroupControlProcessedDocs);
            this.SplitCProcessed.Panel1.Text = "Panel1";
            this.SplitCProcessed.Panel2.Text = "Panel2";
            this.SplitCProcessed.Size = new System.Drawing.Size(1060, 586);
            this.SplitCProcessed.SplitterPosition = 606;
            this.SplitCProcessed.TabIndex = 3;
            // 
            // GroupControlProcessedDocs
            // 
            this.GroupControlProcessedDocs.Controls.Add(this.GridControlProcessed);
            this.GroupControlProcessedDocs.Controls.Add(this.panelControl3);
            this.GroupControlProcessedDocs.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupControlProcessedDocs.Location = new System.Drawing.Point(0, 0);
            this.GroupControlProcessedDocs.Name = "GroupControlProcessedDocs";
            this.GroupControlProcessedDocs.Size = new System.Drawing.Size(606, 586);
            this.GroupControlProcessedDocs.TabIndex = 0;
            this.GroupControlProcessedDocs.Text = "Documentos procesados";
            // 
            // GridControlProcessed
            // 
            this.GridControlProcessed.AllowDrop = true;
            this.GridControlProcessed.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GridControlProcessed.Location = new System.Drawing.Point(43, 23);
            this.GridControlProcessed.MainView = this.GridControlProcessedView;
            this.GridControlProcessed.Name = "GridControlProcessed";
            this.GridControlProcessed.Size = new System.Drawing.Size(561, 561);
            this.GridControlProcessed.TabIndex = 0;
            this.GridControlProcessed.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
            this.GridControlProcessedView});
            // 
            // GridControlProcessedView
            // 
            this.GridControlProcessedView.GridControl = this.GridControlProcessed;
            this.GridControlProcessedView.Name = "GridControlProcessedView";
            this.GridControlProcessedView.OptionsBehavior.Editable = false;
            this.GridControlProcessedView.OptionsView.ColumnAutoWidth = false;
            this.GridControlProcessedView.OptionsView.ShowGroupPanel = false;
            this.GridControlProcessedView.SelectionChanged += new DevExpress.Data.SelectionChangedEventHandler(this.GridControlProcessedView_SelectionChanged);
            // 
            // panelControl3
            // 
            this.panelControl3.Controls.Add(this.SimpleButtonOpenProcessed);
            this.panelControl3.Controls.Add(this.SimpleButtonClearProcessed);
            this.panelControl3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panelControl3.Location = new System.Drawing.Point(2, 23);
            this.panelControl3.Name = "panelControl3";
            this.panelControl3.Size = new System.Drawing.Size(41, 561);
            this.panelControl3.TabIndex = 1;
            // 
            // SimpleButtonOpenProcessed
            // 
            this.SimpleButtonOpenProcessed.Location = new System.Drawing.Point(2, 5);
            this.SimpleButtonOpenProcessed.Name = "SimpleButtonOpenProcessed";
            this.SimpleButtonOpenProcessed.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonOpenProcessed.Size = new System.Drawing.Size(35, 36);
            this.SimpleButtonOpenProcessed.TabIndex = 2;
            this.SimpleButtonOpenProcessed.Text = "Open";
            this.SimpleButtonOpenProcessed.ToolTip = "Abri documento procesado";
            this.SimpleButtonOpenProcessed.Click += new System.EventHandler(this.SimpleButtonOpenProcessed_Click);
            // 
            // SimpleButtonClearProcessed
            // 
            this.SimpleButtonClearProcessed.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.SimpleButtonClearProcessed.Appearance.Font = new System.Drawing.Font("Tahoma", 8F);
            this.SimpleButtonClearProcessed.Appearance.Options.UseFont = true;
            this.SimpleButtonClearProcessed.Location = new System.Drawing.Point(2, 520);
            this.SimpleButtonClearProcessed.Name = "SimpleButtonClearProcessed";
            this.SimpleButtonClearProcessed.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonClearProcessed.Size = new System.Drawing.Size(35, 36);
            this.SimpleButtonClearProcessed.TabIndex = 1;
            this.SimpleButtonClearProcessed.Text = "Clear";
            this.SimpleButtonClearProcessed.ToolTip = "Borrar lista de elementos procesados\r\n\r\nLos resultados solo se borran a nivel de visualización en esta pantalla.\r\nLos documentos seguirán existiendo en la aplicacion destino\r\n";
            this.SimpleButtonClearProcessed.Click += new System.EventHandler(this.SimpleButtonClearProcessed_Click);
            // 
            // XtraTabPagePrompt
            // 
            this.XtraTabPagePrompt.Controls.Add(this.SplitC3);
            this.XtraTabPagePrompt.Name = "XtraTabPagePrompt";
            this.XtraTabPagePrompt.Size = new System.Drawing.Size(1060, 586);
            this.XtraTabPagePrompt.Text = "Instrucciones";
            // 
            // SplitC3
            // 
            this.SplitC3.Location = new System.Drawing.Point(0, 0);
            this.SplitC3.Name = "SplitC3";
            this.SplitC3.Panel1.Controls.Add(this.GroupControlPrompt);
            this.SplitC3.Panel1.Text = "Panel1";
            this.SplitC3.Panel2.Controls.Add(this.GroupControlJsonTemplate);
            this.SplitC3.Panel2.Text = "Panel2";
            this.SplitC3.Size = new System.Drawing.Size(1108, 538);
            this.SplitC3.SplitterPosition = 590;
            this.SplitC3.TabIndex = 3;
            // 
            // GroupControlPrompt
            // 
            this.GroupControlPrompt.Controls.Add(this.MemoEditPrompt);
            this.GroupControlPrompt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupControlPrompt.Location = new System.Drawing.Point(0, 0);
            this.GroupControlPrompt.Name = "GroupControlPrompt";
            this.GroupControlPrompt.Size = new System.Drawing.Size(590, 538);
            this.GroupControlPrompt.TabIndex = 0;
            this.GroupControlPrompt.Text = "Prompt";
            // 
            // MemoEditPrompt
            // 
            this.MemoEditPrompt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MemoEditPrompt.EditValue = resources.GetString("MemoEditPrompt.EditValue");
            this.MemoEditPrompt.Location = new System.Drawing.Point(2, 23);
            this.MemoEditPrompt.Name = "MemoEditPrompt";
            this.MemoEditPrompt.Size = new System.Drawing.Size(586, 513);
            this.MemoEditPrompt.TabIndex = 0;
            // 
            // GroupControlJsonTemplate
            // 
            this.GroupControlJsonTemplate.Controls.Add(this.MemoEditJsonTemplate);
            this.GroupControlJsonTemplate.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupControlJsonTemplate.Location = new System.Drawing.Point(0, 0);
            this.GroupControlJsonTemplate.Name = "GroupControlJsonTemplate";
            this.GroupControlJsonTemplate.Size = new System.Drawing.Size(508, 538);
            this.GroupControlJsonTemplate.TabIndex = 1;
            this.GroupControlJsonTemplate.Text = "Plantilla JSON";
            // 
            // MemoEditJsonTemplate
            // 
            this.MemoEditJsonTemplate.Dock = System.Windows.Forms.DockStyle.Fill;
            this.MemoEditJsonTemplate.EditValue = resources.GetString("MemoEditJsonTemplate.EditValue");
            this.MemoEditJsonTemplate.Location = new System.Drawing.Point(2, 23);
            this.MemoEditJsonTemplate.Name = "MemoEditJsonTemplate";
            this.MemoEditJsonTemplate.Size = new System.Drawing.Size(504, 513);
            this.MemoEditJsonTemplate.TabIndex = 1;
            // 
            // XtraTabPageSetup
            // 
            this.XtraTabPageSetup.Controls.Add(this.TJsonResultsPath);
            this.XtraTabPageSetup.Controls.Add(this.GroupControlApi);
            this.XtraTabPageSetup.Name = "XtraTabPageSetup";
            this.XtraTabPageSetup.Size = new System.Drawing.Size(1060, 586);
            this.XtraTabPageSetup.Text = "Setup";
            // 
            // TJsonResultsPath
            // 
            this.TJsonResultsPath.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TJsonResultsPath.Controls.Add(this.CheckEditAbrirPdf);
            this.TJsonResultsPath.Controls.Add(this.CheckEditKeepOriginalPdfs);
            this.TJsonResultsPath.Controls.Add(this.TJsonResults);
            this.TJsonResultsPath.Controls.Add(this.LJsonResults);
            this.TJsonResultsPath.Controls.Add(this.TOutputPath);
            this.TJsonResultsPath.Controls.Add(this.LOutputPath);
            this.TJsonResultsPath.Controls.Add(this.TInputPath);
            this.TJsonResultsPath.Controls.Add(this.LInputPath);
            this.TJsonResultsPath.Location = new System.Drawing.Point(11, 204);
            this.TJsonResultsPath.Name = "TJsonResultsPath";
            this.TJsonResultsPath.Size = new System.Drawing.Size(1037, 125);
            this.TJsonResultsPath.TabIndex = 1;
            this.TJsonResultsPath.Text = "Rutas de documentos";
            // 
            // CheckEditAbrirPdf
            // 
            this.CheckEditAbrirPdf.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CheckEditAbrirPdf.Location = new System.Drawing.Point(850, 66);
            this.CheckEditAbrirPdf.Name = "CheckEditAbrirPdf";
            this.CheckEditAbrirPdf.Properties.Caption = "Abrir el PDF para comprobar";
            this.CheckEditAbrirPdf.Size = new System.Drawing.Size(163, 20);
            this.CheckEditAbrirPdf.TabIndex = 9;
            this.CheckEditAbrirPdf.ToolTip = "Tras procesar abre el PDF para poder comprobarlo";
            // 
            // CheckEditKeepOriginalPdfs
            // 
            this.CheckEditKeepOriginalPdfs.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.CheckEditKeepOriginalPdfs.Location = new System.Drawing.Point(687, 66);
            this.CheckEditKeepOriginalPdfs.Name = "CheckEditKeepOriginalPdfs";
            this.CheckEditKeepOriginalPdfs.Properties.Caption = "Mantener archivo original";
            this.CheckEditKeepOriginalPdfs.Size = new System.Drawing.Size(157, 20);
            this.CheckEditKeepOriginalPdfs.TabIndex = 8;
            // 
            // TJsonResults
            // 
            this.TJsonResults.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TJsonResults.Location = new System.Drawing.Point(132, 92);
            this.TJsonResults.Name = "TJsonResults";
            this.TJsonResults.Size = new System.Drawing.Size(881, 20);
            this.TJsonResults.TabIndex = 7;
            this.TJsonResults.Visible = false;
            // 
            // LJsonResults
            // 
            this.LJsonResults.Location = new System.Drawing.Point(27, 95);
            this.LJsonResults.Name = "LJsonResults";
            this.LJsonResults.Size = new System.Drawing.Size(82, 13);
            this.LJsonResults.TabIndex = 6;
            this.LJsonResults.Text = "Resultados JSON";
            this.LJsonResults.Visible = false;
            // 
            // TOutputPath
            // 
            this.TOutputPath.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TOutputPath.Location = new System.Drawing.Point(132, 66);
            this.TOutputPath.Name = "TOutputPath";
            this.TOutputPath.Size = new System.Drawing.Size(540, 20);
            this.TOutputPath.TabIndex = 5;
            // 
            // LOutputPath
            // 
            this.LOutputPath.Location = new System.Drawing.Point(27, 69);
            this.LOutputPath.Name = "LOutputPath";
            this.LOutputPath.Size = new System.Drawing.Size(82, 13);
            this.LOutputPath.TabIndex = 4;
            this.LOutputPath.Text = "PDFs procesados";
            // 
            // TInputPath
            // 
            this.TInputPath.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TInputPath.Location = new System.Drawing.Point(132, 40);
            this.TInputPath.Name = "TInputPath";
            this.TInputPath.Size = new System.Drawing.Size(881, 20);
            this.TInputPath.TabIndex = 1;
            this.TInputPath.Leave += new System.EventHandler(this.TInputPath_Leave);
            // 
            // LInputPath
            // 
            this.LInputPath.Location = new System.Drawing.Point(27, 43);
            this.LInputPath.Name = "LInputPath";
            this.LInputPath.Size = new System.Drawing.Size(84, 13);
            this.LInputPath.TabIndex = 0;
            this.LInputPath.Text = "PDFs escaneados";
            // 
            // GroupControlApi
            // 
            this.GroupControlApi.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.GroupControlApi.Controls.Add(this.TMethod);
            this.GroupControlApi.Controls.Add(this.TVatNumber);
            this.GroupControlApi.Controls.Add(this.labelControl5);
            this.GroupControlApi.Controls.Add(this.TClientName);
            this.GroupControlApi.Controls.Add(this.labelControl4);
            this.GroupControlApi.Controls.Add(this.TAiModel);
            this.GroupControlApi.Controls.Add(this.LAiModel);
            this.GroupControlApi.Controls.Add(this.TApiKey);
            this.GroupControlApi.Controls.Add(this.labelControl2);
            this.GroupControlApi.Controls.Add(this.TEndPoint);
            this.GroupControlApi.Controls.Add(this.LEndPoint);
            this.GroupControlApi.Location = new System.Drawing.Point(11, 17);
            this.GroupControlApi.Name = "GroupControlApi";
            this.GroupControlApi.Size = new System.Drawing.Size(1037, 181);
            this.GroupControlApi.TabIndex = 0;
            this.GroupControlApi.Text = "API";
            // 
            // TMethod
            // 
            this.TMethod.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.TMethod.Enabled = false;
            this.TMethod.Location = new System.Drawing.Point(797, 40);
            this.TMethod.Name = "TMethod";
            this.TMethod.Size = new System.Drawing.Size(216, 20);
            this.TMethod.TabIndex = 10;
            this.TMethod.ToolTip = "Method";
            // 
            // TVatNumber
            // 
            this.TVatNumber.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TVatNumber.Location = new System.Drawing.Point(132, 144);
            this.TVatNumber.Name = "TVatNumber";
            this.TVatNumber.Properties.ReadOnly = true;
            this.TVatNumber.Size = new System.Drawing.Size(881, 20);
            this.TVatNumber.TabIndex = 9;
            // 
            // labelControl5
            // 
            this.labelControl5.Location = new System.Drawing.Point(27, 147);
            this.labelControl5.Name = "labelControl5";
            this.labelControl5.Size = new System.Drawing.Size(66, 13);
            this.labelControl5.TabIndex = 8;
            this.labelControl5.Text = "CIF de cliente";
            // 
            // TClientName
            // 
            this.TClientName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TClientName.Location = new System.Drawing.Point(132, 118);
            this.TClientName.Name = "TClientName";
            this.TClientName.Properties.ReadOnly = true;
            this.TClientName.Size = new System.Drawing.Size(881, 20);
            this.TClientName.TabIndex = 7;
            // 
            // labelControl4
            // 
            this.labelControl4.Location = new System.Drawing.Point(27, 121);
            this.labelControl4.Name = "labelControl4";
            this.labelControl4.Size = new System.Drawing.Size(86, 13);
            this.labelControl4.TabIndex = 6;
            this.labelControl4.Text = "Nombre de cliente";
            // 
            // TAiModel
            // 
            this.TAiModel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TAiModel.Location = new System.Drawing.Point(132, 66);
            this.TAiModel.Name = "TAiModel";
            this.TAiModel.Size = new System.Drawing.Size(881, 20);
            this.TAiModel.TabIndex = 5;
            this.TAiModel.Visible = false;
            // 
            // LAiModel
            // 
            this.LAiModel.Location = new System.Drawing.Point(27, 69);
            this.LAiModel.Name = "LAiModel";
            this.LAiModel.Size = new System.Drawing.Size(42, 13);
            this.LAiModel.TabIndex = 4;
            this.LAiModel.Text = "AI Model";
            this.LAiModel.Visible = false;
            // 
            // TApiKey
            // 
            this.TApiKey.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TApiKey.Location = new System.Drawing.Point(132, 92);
            this.TApiKey.Name = "TApiKey";
            this.TApiKey.Properties.ReadOnly = true;
            this.TApiKey.Size = new System.Drawing.Size(881, 20);
            this.TApiKey.TabIndex = 3;
            // 
            // labelControl2
            // 
            this.labelControl2.Location = new System.Drawing.Point(27, 95);
            this.labelControl2.Name = "labelControl2";
            this.labelControl2.Size = new System.Drawing.Size(39, 13);
            this.labelControl2.TabIndex = 2;
            this.labelControl2.Text = "API-Key";
            // 
            // TEndPoint
            // 
            this.TEndPoint.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.TEndPoint.Enabled = false;
            this.TEndPoint.Location = new System.Drawing.Point(132, 40);
            this.TEndPoint.Name = "TEndPoint";
            this.TEndPoint.Size = new System.Drawing.Size(659, 20);
            this.TEndPoint.TabIndex = 1;
            // 
            // LEndPoint
            // 
            this.LEndPoint.Location = new System.Drawing.Point(27, 43);
            this.LEndPoint.Name = "LEndPoint";
            this.LEndPoint.Size = new System.Drawing.Size(45, 13);
            this.LEndPoint.TabIndex = 0;
            this.LEndPoint.Text = "End point";
            this.LEndPoint.DoubleClick += new System.EventHandler(this.LEndPoint_DoubleClick);
            // 
            // XtraTabPageLog
            // 
            this.XtraTabPageLog.Controls.Add(this.GroupControlLog);
            this.XtraTabPageLog.Name = "XtraTabPageLog";
            this.XtraTabPageLog.Size = new System.Drawing.Size(1060, 586);
            this.XtraTabPageLog.Text = "Log";
            // 
            // GroupControlLog
            // 
            this.GroupControlLog.Controls.Add(this.ListBoxControlLog);
            this.GroupControlLog.Controls.Add(this.panelControl4);
            this.GroupControlLog.Dock = System.Windows.Forms.DockStyle.Fill;
            this.GroupControlLog.Location = new System.Drawing.Point(0, 0);
            this.GroupControlLog.Name = "GroupControlLog";
            this.GroupControlLog.Size = new System.Drawing.Size(1060, 586);
            this.GroupControlLog.TabIndex = 1;
            this.GroupControlLog.Text = "LOG";
            // 
            // ListBoxControlLog
            // 
            this.ListBoxControlLog.Appearance.Font = new System.Drawing.Font("Consolas", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.ListBoxControlLog.Appearance.Options.UseFont = true;
            this.ListBoxControlLog.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ListBoxControlLog.Location = new System.Drawing.Point(43, 23);
            this.ListBoxControlLog.Name = "ListBoxControlLog";
            this.ListBoxControlLog.Size = new System.Drawing.Size(1015, 561);
            this.ListBoxControlLog.TabIndex = 2;
            // 
            // panelControl4
            // 
            this.panelControl4.Controls.Add(this.SimpleButtonCopyLog);
            this.panelControl4.Controls.Add(this.SimpleButtonClearLog);
            this.panelControl4.Dock = System.Windows.Forms.DockStyle.Left;
            this.panelControl4.Location = new System.Drawing.Point(2, 23);
            this.panelControl4.Name = "panelControl4";
            this.panelControl4.Size = new System.Drawing.Size(41, 561);
            this.panelControl4.TabIndex = 1;
            // 
            // SimpleButtonCopyLog
            // 
            this.SimpleButtonCopyLog.Location = new System.Drawing.Point(2, 3);
            this.SimpleButtonCopyLog.Name = "SimpleButtonCopyLog";
            this.SimpleButtonCopyLog.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonCopyLog.Size = new System.Drawing.Size(35, 36);
            this.SimpleButtonCopyLog.TabIndex = 2;
            this.SimpleButtonCopyLog.Text = "Copy";
            this.SimpleButtonCopyLog.ToolTip = "Actualizar listado de elementos procesados";
            this.SimpleButtonCopyLog.Click += new System.EventHandler(this.SimpleButtonCopyLog_Click);
            // 
            // SimpleButtonClearLog
            // 
            this.SimpleButtonClearLog.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.SimpleButtonClearLog.Appearance.Font = new System.Drawing.Font("Tahoma", 8F);
            this.SimpleButtonClearLog.Appearance.Options.UseFont = true;
            this.SimpleButtonClearLog.Location = new System.Drawing.Point(2, 520);
            this.SimpleButtonClearLog.Name = "SimpleButtonClearLog";
            this.SimpleButtonClearLog.PaintStyle = DevExpress.XtraEditors.Controls.PaintStyles.Light;
            this.SimpleButtonClearLog.Size = new System.Drawing.Size(35, 36);
            this.SimpleButtonClearLog.TabIndex = 1;
            this.SimpleButtonClearLog.Text = "Clear";
            this.SimpleButtonClearLog.ToolTip = "Borrar log";
            this.SimpleButtonClearLog.Click += new System.EventHandler(this.SimpleButtonClearLog_Click);
            // 
            // LCnxKO
            // 
            this.LCnxKO.Appearance.BackColor = System.Drawing.Color.Red;
            this.LCnxKO.Appearance.ForeColor = System.Drawing.Color.White;
            this.LCnxKO.Appearance.Options.UseBackColor = true;
            this.LCnxKO.Appearance.Options.UseForeColor = true;
            this.LCnxKO.Location = new System.Drawing.Point(5, 13);
            this.LCnxKO.Name = "LCnxKO";
            this.LCnxKO.Padding = new System.Windows.Forms.Padding(2);
            this.LCnxKO.Size = new System.Drawing.Size(74, 17);
            this.LCnxKO.TabIndex = 1;
            this.LCnxKO.Text = "Error conexión";
            this.LCnxKO.Visible = false;
            this.LCnxKO.Click += new System.EventHandler(this.LCnxKO_Click);
            // 
            // LCnxOK
            // 
            this.LCnxOK.Appearance.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(255)))), ((int)(((byte)(128)))));
            this.LCnxOK.Appearance.Options.UseBackColor = true;
            this.LCnxOK.Location = new System.Drawing.Point(13, 13);
            this.LCnxOK.Name = "LCnxOK";
            this.LCnxOK.Padding = new System.Windows.Forms.Padding(2);
            this.LCnxOK.Size = new System.Drawing.Size(66, 17);
            this.LCnxOK.TabIndex = 0;
            this.LCnxOK.Text = "Conexión OK";
            this.LCnxOK.Visible = false;
            // 
            // PanelControlBottom
            // 
            this.PanelControlBottom.Controls.Add(this.LCnxOK);
            this.PanelControlBottom.Controls.Add(this.LCnxKO);
            this.PanelControlBottom.Controls.Add(this.LabelControlInfo);
            this.PanelControlBottom.Controls.Add(this.LabelControlTime);
            this.PanelControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.PanelControlBottom.Location = new System.Drawing.Point(0, 611);
            this.PanelControlBottom.Name = "PanelControlBottom";
            this.PanelControlBottom.Size = new System.Drawing.Size(1062, 40);
            this.PanelControlBottom.TabIndex = 2;
            // 
            // LabelControlInfo
            // 
            this.LabelControlInfo.Location = new System.Drawing.Point(95, 15);
            this.LabelControlInfo.Name = "LabelControlInfo";
            this.LabelControlInfo.Size = new System.Drawing.Size(20, 13);
            this.LabelControlInfo.TabIndex = 3;
            this.LabelControlInfo.Text = "Info";
            // 
            // LabelControlTime
            // 
            this.LabelControlTime.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.LabelControlTime.Location = new System.Drawing.Point(965, 13);
            this.LabelControlTime.Name = "LabelControlTime";
            this.LabelControlTime.Size = new System.Drawing.Size(34, 13);
            this.LabelControlTime.TabIndex = 2;
            this.LabelControlTime.Text = "Tiempo";
            // 
            // FPdf2JsonMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1062, 651);
            this.Controls.Add(this.XtraTabC);
            this.Controls.Add(this.PanelControlBottom);
            this.Name = "FPdf2JsonMain";
            this.Text = "STR";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FPdf2JsonMain_FormClosing);
            this.Load += new System.EventHandler(this.FPdf2JsonMain_Load);
            this.Shown += new System.EventHandler(this.FPdf2JsonMain_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.XtraTabC)).EndInit();
            this.XtraTabC.ResumeLayout(false);
            this.XtraTabPageDocs.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitCResults.Panel1)).EndInit();
            this.SplitCResults.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitCResults.Panel2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCResults)).EndInit();
            this.SplitCResults.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitCEdicion.Panel1)).EndInit();
            this.SplitCEdicion.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitCEdicion.Panel2)).EndInit();
            this.SplitCEdicion.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitCEdicion)).EndInit();
            this.SplitCEdicion.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1.Panel1)).EndInit();
            this.splitContainerControl1.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1.Panel2)).EndInit();
            this.splitContainerControl1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainerControl1)).EndInit();
            this.splitContainerControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlDocs)).EndInit();
            this.GroupControlDocs.ResumeLayout(false);
            this.GroupControlDocs.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictDrag)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlDocs)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlDocsView)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlButtons)).EndInit();
            this.PanelControlButtons.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.groupControl5)).EndInit();
            this.groupControl5.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.MemoEditJsonResult.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlDataEdit)).EndInit();
            this.GroupControlDataEdit.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.LayoutControlResults)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.Root)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PanelTopDataEdit)).EndInit();
            this.PanelTopDataEdit.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.PanelBottomDataEdit)).EndInit();
            this.XtraTabPageProcessed.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitCProcessed.Panel1)).EndInit();
            this.SplitCProcessed.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitCProcessed.Panel2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.SplitCProcessed)).EndInit();
            this.SplitCProcessed.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlProcessedDocs)).EndInit();
            this.GroupControlProcessedDocs.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GridControlProcessed)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GridControlProcessedView)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl3)).EndInit();
            this.panelControl3.ResumeLayout(false);
            this.XtraTabPagePrompt.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC3.Panel1)).EndInit();
            this.SplitC3.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC3.Panel2)).EndInit();
            this.SplitC3.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.SplitC3)).EndInit();
            this.SplitC3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlPrompt)).EndInit();
            this.GroupControlPrompt.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.MemoEditPrompt.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlJsonTemplate)).EndInit();
            this.GroupControlJsonTemplate.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.MemoEditJsonTemplate.Properties)).EndInit();
            this.XtraTabPageSetup.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.TJsonResultsPath)).EndInit();
            this.TJsonResultsPath.ResumeLayout(false);
            this.TJsonResultsPath.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.CheckEditAbrirPdf.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.CheckEditKeepOriginalPdfs.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TJsonResults.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TOutputPath.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TInputPath.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlApi)).EndInit();
            this.GroupControlApi.ResumeLayout(false);
            this.GroupControlApi.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.TMethod.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TVatNumber.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TClientName.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TAiModel.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TApiKey.Properties)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.TEndPoint.Properties)).EndInit();
            this.XtraTabPageLog.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.GroupControlLog)).EndInit();
            this.GroupControlLog.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.ListBoxControlLog)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.panelControl4)).EndInit();
            this.panelControl4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.PanelControlBottom)).EndInit();
            this.PanelControlBottom.ResumeLayout(false);
            this.PanelControlBottom.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion DISEÑADOR
    }
}
