/*
 * Turns an invoice JSON extracted from a PDF into a purchase invoice in the ERP held by _activeX,
 * on top of the inherited PDF-to-JSON form. On Shown the form loads its checks and parameter names
 * from the app setup and the company NIF and name from the company data table. GetPrompt and
 * GetJsonTemplate put those company values into the base prompt and strip the line fields whose
 * checks are cleared. ProcessDocAsync parses a result, finds or creates the supplier, writes a
 * header tagged with the ULID, adds lines, saves and links the PDF. OpenDoc later finds that
 * invoice again through the same ULID field.
 */
using DevExpress.XtraBars.Alerter;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DxFW;
using DxFW.Dialogs;
using Pdf2JsonClient;
using Pdf2JsonClient.Models;
using Pdf2JsonFW;
using VALRITO.App;
using VALRITO.Data;
using VALRITO.Setup;
using DorriTix.Json;
using DorriTix.Models;
using System;
using System.ComponentModel;
using System.IO;
using System.Text.Json;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace DorriTix
{
    /// <summary>
    /// Uses inherited members such as _app, MemoEditPrompt, MemoEditJsonTemplate, PictDrag and the
    /// base GetPrompt and GetJsonTemplate, which it overrides to work on this form's check states.
    /// </summary>
    public class FrmDocAI : FPdf2JsonMain
    {
        /// <summary>
        /// Gives access to the company database, tables, supplier lookups and invoice objects. Only
        /// the two-argument constructor sets it, and Shown, the line helpers and ProcessDocAsync
        /// dereference it directly.
        /// </summary>
        private __PridaTec _activeX;
        /// <summary>
        /// The literal text "NULL" means no key argument is passed to the app; any other value is
        /// appended to __AppFW.ARG_API_KEY as a single argument.
        /// </summary>
        private string _apiKey;
        private DevExpress.XtraEditors.GroupControl GroupControlFraActions;
        private DevExpress.XtraEditors.CheckEdit CheckEditEsContable;
        private DevExpress.XtraEditors.CheckEdit CheckEditGenerarCartera;
        private DevExpress.XtraEditors.CheckEdit CheckEditRepercusionesContables;
        private DevExpress.XtraEditors.CheckEdit CheckEditBorrador;
        private DevExpress.XtraEditors.CheckEdit CheckEditGenerarLineas;
        private DevExpress.XtraEditors.MemoEdit MemoEditPromptSinLineas;
        private DevExpress.XtraEditors.MemoEdit MemoEditPromptConLineas;
        protected DevExpress.XtraEditors.MemoEdit MemoEditJsonSinLineas;
        protected DevExpress.XtraEditors.MemoEdit MemoEditJsonConLineas;
        private DevExpress.XtraEditors.LabelControl LabelControlParamULID;
        private DevExpress.XtraEditors.TextEdit TextEditParamUlid;
        private DevExpress.XtraEditors.CheckEdit CheckEditAbrirFra;
        private DevExpress.XtraEditors.GroupControl GroupControlLineas;
        private DevExpress.XtraEditors.TextEdit TextEditParamArticulo;
        private DevExpress.XtraEditors.LabelControl LabelControlParamArticulo;
        private DevExpress.XtraEditors.CheckEdit CheckEditLineaLote;
        private DevExpress.XtraEditors.CheckEdit CheckEditLineaNumSerie;
        private DevExpress.XtraEditors.CheckEdit CheckEditLineaTipoIva;
        private DevExpress.XtraEditors.TextEdit TextEditLineaNumSerie;
        private DevExpress.XtraEditors.TextEdit TextEditLineaLote;
        private DevExpress.XtraEditors.TextEdit TextEditLineaTipoIva;
        private DevExpress.XtraEditors.LabelControl LabelControlNomEmp;
        private DevExpress.XtraEditors.LabelControl LabelControlNifEmp;

        /// <summary>
        /// Built on first access and cached in _app, so a key change after that first read has no
        /// effect on the running app.
        /// </summary>
        protected override IApp App
        {
            get
            {
                // For example, a key of "abc" gives one argument, ARG_API_KEY followed by "abc",
                // while "NULL" gives an empty argument array.
                if (_app == null)
                    _app = new __AppDocusAI(_apiKey == "NULL" ? new string[] { } : [__AppFW.ARG_API_KEY + _apiKey]);
                return _app;
            }
        }

        /// <summary>
        /// Evaluates to null instead of throwing while _activeX is unset. Callers such as
        /// GetCodArtProve and GetFraIdFromUlid then call members on it directly.
        /// </summary>
        private IDb DbEmpresa => _activeX?.DbEmpresa;

        // Devuelve el valor del campo ULID en los parámetros de la empresa
        private string GetUlidParam()
        {
            // Names the header field that stores the ULID. ProcessDocAsync writes to it and
            // GetFraIdFromUlid queries it, so the text must not change between saving an invoice
            // and opening it.
            string param = TextEditParamUlid.Text.Trim();
            if (string.IsNullOrWhiteSpace(param))
            {
                // Blank or whitespace input falls back to "PARAM1", so an empty box still gives a
                // usable field name.
                param = "PARAM1";
            }
            return param;
        }
        /// <summary>
        /// Holds designer components; Dispose releases it when it is not null.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        public FrmDocAI()
        {
            // Must run before any control is touched; the two-argument constructor chains here
            // through this().
            InitializeComponent();
        }

        // Constructor toma el proyecto a3a activo
        public FrmDocAI(__PridaTec activeX, string apiKey) : this()
        {
            // Both values must be set before the form is shown, because Shown reads App and the
            // company tables.
            _activeX = activeX;
            _apiKey = apiKey;
        }

        private void FrmDocAI_Load(object sender, EventArgs e)
        {
        }

        // Fijar controles y parámetros
        private void FrmDocAI_Shown(object sender, EventArgs e)
        {
            // Parámetros guardados en el fichero de configuración
            try
            {
                // Fija el check de contabilidad
                CheckEditEsContable.Checked = App.AppSetup.GetValue_bool("DocAI_EsContable");

                // Fija el check del borrador
                CheckEditBorrador.Checked = App.AppSetup.GetValue_bool("DocAI_EsBorrador");

                // Fija el check de las repercusiones contables
                CheckEditRepercusionesContables.Checked = App.AppSetup.GetValue_bool("DocAI_RepercusionesContables");

                // Fija el check de generar cartera
                CheckEditGenerarCartera.Checked = App.AppSetup.GetValue_bool("DocAI_GenerarCartera");

                // Fijar un valor por defecto para que se activen los eventos
                CheckEditGenerarLineas.Checked = true;
                // Fija el check de generar líneas
                CheckEditGenerarLineas.Checked = App.AppSetup.GetValue_bool("DocAI_GenerarLineas");

                // Fijar parámetro ULID
                TextEditParamUlid.Text = App.AppSetup.GetValue("DocAI_ParamULID");

                // Fija el check de abrir la factura
                CheckEditAbrirFra.Checked = App.AppSetup.GetValue_bool("DocAI_AbrirFra");

                // Fijar opciones de las líneas
                CheckEditLineaTipoIva.Checked = App.AppSetup.GetValue_bool("DocAI_LineaIva");
                // Each option check is paired with a text value at 126-128 that names the supplier
                // parameter read for that field.
                CheckEditLineaLote.Checked = App.AppSetup.GetValue_bool("DocAI_LineaLote");
                CheckEditLineaNumSerie.Checked = App.AppSetup.GetValue_bool("DocAI_LineaNumSerie");
                // These names are looked up per supplier by GetTipIvaLinea, GetLoteLinea and
                // GetNumSerieLinea.
                TextEditLineaTipoIva.Text = App.AppSetup.GetValue("DocAI_LineaIvaCar");
                TextEditLineaLote.Text = App.AppSetup.GetValue("DocAI_LineaLoteCar");
                TextEditLineaNumSerie.Text = App.AppSetup.GetValue("DocAI_LineaNumSerieCar");

                // Parametro de código de artículo del proveedor
                TextEditParamArticulo.Text = App.AppSetup.GetValue("DocAI_ParamCodArtProve");

                // Parámetros de la compañía
                LabelControlNifEmp.Text = _activeX.Tables.DatosEmpTable.NifEmpresa;
                // These labels feed [[CompanyName]] and [[Cif]] in GetPrompt, and a click on
                // either label lets the user overwrite them.
                LabelControlNomEmp.Text = _activeX.Tables.DatosEmpTable.NombreEmpresa;

                // Fondo del drag and drop de docus
                string bgImage = App.AppSetup.GetValue("DocAI_BackgroundImage");
                // With no configured image, the path falls back to Images/Docus/DragDoc.png under
                // the application base directory.
                if (String.IsNullOrWhiteSpace(bgImage))
                {
                    bgImage = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Images", "Docus", "DragDoc.png");
                }
                // If the file is missing, PictDrag keeps whatever image it already had.
                if (!string.IsNullOrWhiteSpace(bgImage) && File.Exists(bgImage))
                {
                    PictDrag.Image = System.Drawing.Image.FromFile(bgImage);
                }
            }
            catch (Exception x)
            {
                // Any exception stops the remaining assignments, so later controls keep their
                // designer defaults.
                Alerts.Show(x);
            }
        }


        /// <summary>
        /// Sobreescribe el método GetPrompt de la clase base añadiendo parámetros partiendo de los datos
        /// de la empresa
        /// </summary>
        /// <returns>Prompt final con los parámetros de la empresa</returns>
        protected override string GetPrompt()
        {
            // Asigna el prompt base
            string result = base.GetPrompt();
            // Elimina la palabra [[PdfText]] para que no se envíe nada en este campo
            result = result.Replace("[[PdfText]]", "");
            // Companyia propia a buscar
            result = result.Replace("[[CompanyName]]", LabelControlNomEmp.Text);
            // Uses the label text at call time, which may have been edited by hand through the
            // label click handlers.
            result = result.Replace("[[Cif]]", LabelControlNifEmp.Text);

            // Si se generan las líneas, según los check, debe eliminar los campos que sea necesario del prompt
            // %IVA_LINEA,LOTE,NUMERO_SERIE
            if (CheckEditGenerarLineas.Checked)
            {
                // Removal matches the exact text of a comma followed by the quoted name. For
                // example, "CANTIDAD","%IVA_LINEA","LOTE" with lots unchecked becomes
                // "CANTIDAD","%IVA_LINEA". A field written without the leading comma, or with a
                // space after it, is left in place.
                if (!CheckEditLineaTipoIva.Checked)
                {
                    result = result.Replace(",\"%IVA_LINEA\"", "");
                }
                if (!CheckEditLineaLote.Checked)
                {
                    result = result.Replace(",\"LOTE\"", "");
                }
                if (!CheckEditLineaNumSerie.Checked)
                {
                    result = result.Replace(",\"NUMERO_SERIE\"", "");
                }
            }

            // When lines are not generated, the line fields are left as they are, since the
            // no-lines prompt is swapped in by the check handler.
            return result;
        }

        /// <summary>
        /// Mirrors GetPrompt so the template and the prompt drop the same line fields. Both read
        /// the same checks at the moment of the call.
        /// </summary>
        protected override string GetJsonTemplate()
        {
            // Asigna el json base
            string result = base.GetJsonTemplate();

            // Si se generan las líneas, según los check, debe eliminar los campos que sea necesario del json
            // %IVA_LINEA,LOTE,NUMERO_SERIE
            if (CheckEditGenerarLineas.Checked)
            {
                if (!CheckEditLineaTipoIva.Checked)
                {
                    // Matches only the form ,"%IVA_LINEA": "" with exactly one space after the
                    // colon. Any other spacing in the template keeps the field.
                    result = result.Replace(",\"%IVA_LINEA\": \"\"", "");
                }
                if (!CheckEditLineaLote.Checked)
                {
                    result = result.Replace(",\"LOTE\": \"\"", "");
                }
                if (!CheckEditLineaNumSerie.Checked)
                {
                    result = result.Replace(",\"NUMERO_SERIE\": \"\"", "");
                }
            }

            // Requisito para que OpenAI no produzca una excepción: Sólo puede haber 1 nivel de profundidad en el json de estructura
            result = result.Replace(Environment.NewLine, "");

            // Devuelve el texto del Json
            return result;
        }

        /// <summary>
        /// Decides the VAT code for one line. A supplier parameter value of "NO" gives empty, so
        /// the header code is used. "SI" or an empty value falls through to the line percentage.
        /// Any other value is returned as the code itself. With the check cleared, the result is
        /// always empty.
        /// </summary>
        private string GetTipIvaLinea(string codPro, InvoiceLine lin)
        {
            // Línea a línea leería el valor del parámetro del proveedor para obtener el código de iva de la
            // línea
            if (CheckEditLineaTipoIva.Checked)
            {
                // Lector % iva
                string paramIva = TextEditLineaTipoIva.Text.Trim();
                // Si viene informado el parámetro de tipo de iva, consulta el valor del proveedor
                if (!String.IsNullOrWhiteSpace(paramIva))
                {
                    // Si viene informado obtiene el valor del parámetro del proveedor que es el la tabla de coeficientes del proveedor
                    string codeVatLine = _activeX.Proveedor.GetValue_s(codPro, paramIva);
                    // Only consulted when a parameter name is configured; with no name, the line
                    // percentage is used directly.
                    switch (codeVatLine)
                    {
                        // Si trae SI debe obtener el iva de la línea de la factura
                        case "SI":
                        // An empty supplier value behaves like "SI".
                        case "":
                            break;
                        // Si trae NO, devuelve vacío para que en el proceso de creación de líneas se formate con el iva
                        // por defecto de la cabeza de la factura
                        case "NO":
                            // An empty result makes ProcessDocAsync fall back to the header
                            // vatCode.
                            return string.Empty;
                        default:
                            // The supplier's stored value is returned unchanged as the line's VAT
                            // code.
                            return codeVatLine;
                    }
                }
                // Obtiene el iva de la propia línea
                if (!String.IsNullOrWhiteSpace(lin.PorcentajeIva))
                {
                    // Convierte % en posible cadena
                    string porIva = lin.PorcentajeIva.Replace(" ", "");
                    // For example, " 21 %" becomes "21" and maps to ORD21. "21.00" or "10,5" match
                    // no case and give empty.
                    porIva = porIva.Replace("%", "");
                    // Convierte el % en cadenas correspondientes a comparar con los tipos de iva de cliente y proveedor
                    // Si no coincide devuelve vacío para que se contabilice con el iva general de la cabecera
                    switch (porIva)
                    {
                        // Iva normal
                        case "21":
                            // These return values are the VAT type codes written to TIPIVA by
                            // InsertNewLine.
                            return "ORD21";
                        // Iva REDUCIDO
                        case "10":
                            return "RED10";
                        // Iva Superreducido
                        case "4":
                            return "SRE";
                        // EXENTO
                        case "0":
                            return "EXE";
                        // Si no, retorna vacío
                        default:
                            // An unmatched percentage falls through to the final empty return.
                            break;
                    }
                }
            }
            // Si no vienen datos de iva devuelve vacío
            return string.Empty;
        }
        /// <summary>
        /// Unlike the VAT helper, a blank parameter name gives empty even when the check is on. A
        /// supplier value of "SI" or empty returns the line's lot, and any other value, "NO"
        /// included, gives empty.
        /// </summary>
        private string GetLoteLinea(string codPro, InvoiceLine lin)
        {
            // Línea a línea leería el valor del parámetro del proveedor para obtener el lote de la
            // línea
            if (CheckEditLineaLote.Checked)
            {
                // Lector lote
                string paramLote = TextEditLineaLote.Text.Trim();
                // Si no viene informado el parámetro de lote, devuelve vacío
                if (!String.IsNullOrWhiteSpace(paramLote))
                {
                    // Si viene informado obtiene el valor del parámetro del proveedor que es el la tabla de coeficientes del proveedor
                    string lote = _activeX.Proveedor.GetValue_s(codPro, paramLote);
                    // The supplier value only chooses whether to copy lin.Lote; it is never used
                    // as the lot itself.
                    switch (lote)
                    {
                        // Si trae SI debe obtener el lote de la línea de la factura
                        case "SI":
                        case "":
                            return lin.Lote;
                        default:
                            return string.Empty;
                    }
                }
            }
            // Si no vienen datos devuelve vacío
            return string.Empty;
        }
        /// <summary>
        /// Same rule as GetLoteLinea: it needs the check and a parameter name. A supplier value of
        /// "SI" or empty copies lin.NumeroSerie, and anything else gives empty.
        /// </summary>
        private string GetNumSerieLinea(string codPro, InvoiceLine lin)
        {
            // Línea a línea leería el valor del parámetro del proveedor para obtener el número de serie de la
            // línea
            if (CheckEditLineaNumSerie.Checked)
            {
                // Lector número de serie
                string paramNumSerie = TextEditLineaNumSerie.Text.Trim();
                // Si no viene informado el parámetro de número de serie, devuelve vacío
                if (!String.IsNullOrWhiteSpace(paramNumSerie))
                {
                    // Si viene informado obtiene el valor del parámetro del proveedor que es el la tabla de coeficientes del proveedor
                    string codeNumSerie = _activeX.Proveedor.GetValue_s(codPro, paramNumSerie);
                    // As with lots, the supplier value is only a yes/no switch for copying the
                    // line's serial number.
                    switch (codeNumSerie)
                    {
                        // Si trae SI debe obtener el número de serie de la línea de la factura
                        case "SI":
                        case "":
                            return lin.NumeroSerie;
                        default:
                            return string.Empty;
                    }
                }
            }
            // Si no hay datos, vacío
            return string.Empty;
        }
        /// <summary>
        /// Resolves the article code in order: a non-blank supplier parameter value, returned
        /// without checking the article table. Then the line code, if it exists in the article
        /// table. Then the supplier reference mapping. If none is found, it returns "0".
        /// </summary>
        private string GetCodArtProve(string codPro, InvoiceLine lin)
        {
            // Intentar obtener el código de artículo proveniente del parámetro del proveedor
            string result = "";
            // A blank parameter name skips the supplier lookup entirely.
            string paramArticulo = TextEditParamArticulo.Text.Trim();
            // Si no viene informado el parámetro del código de artículo, generar el código
            if (!String.IsNullOrWhiteSpace(paramArticulo))
            {
                // Si viene informado obtiene el valor del parámetro del proveedor que es el la tabla de coeficientes del proveedor
                result = _activeX.Proveedor.GetValue_s(codPro, paramArticulo);
            }
            // Si no lo ha encontrado que lo busque de la manera estándar, en refencia de proveedor y código de artículo
            if (String.IsNullOrWhiteSpace(result))
            {
                // The line's own code is the next candidate after the supplier parameter.
                result = lin.Codigo;
                // Chequea que el artículo existe, si ya está en el contenido de la línea
                string sql = $"LTRIM(CODART)={DbEmpresa.ToSql(result.Trim())}";
                if (_activeX.Tables.ArticulosTable.ExistsRow(sql))
                {
                    return result;
                }
                // Sino lo tiene toda via intenta forzar a encontrar el código de artículo
                result = _activeX.Tables.RefProTable.GetCodArt(codPro, result);
                // Si no lo ha encontrado informa
                if (String.IsNullOrWhiteSpace(result))
                {
                    // Shown once for each unresolved line. Processing continues, and the line is
                    // saved with article "0".
                    Alerts.Show("No se ha encontrado el artículo para el código de proveedor " + lin.Codigo + " del proveedor " + codPro, "Artículo no encontrado");
                }
                else
                {
                    // Devuelve el artículo encontrado
                    return result;
                }
            }
            // En caso de haber encontrado el número de artículo, disparado desde la selección del proveedor, chequea que no sea vacío
            // En caso de no haberlo encontrado devuelve 0 para almacenar la línea, con posterioridad tendrá que recompilar la línea para su corrección
            if (String.IsNullOrWhiteSpace(result))
            {
                // For example, line code AB12 with no article and no supplier mapping ends here as
                // "0".
                result = "0";
            }
            return result;
        }

        /// <summary>
        /// El proceso de grabado: Importante, lo primero es crear la cabecera del documento, crear antes provocar error
        /// </summary>
        /// <param name="r">Linea del log</param>
        /// <returns>Si se ha producido la grabación correctamente</returns>
        public override async Task<bool> ProcessDocAsync(__PdfResultDTO r)
        {
            // Información del documento
            string info = $"ULID: {r.Ulid}\nStatus: {r.Status}\nCreated: {r.CreatedDate}\nDurationSeconds: {r.DurationSeconds}\nErrorMessage: {r.ErrorMessage}";
            // Blocks reprocessing, since this method sets the same status after a successful save.
            if (r.Status == "Processed")
            {
                Alerts.Show("Documento ya procesado", info);
                return false;
            }

            // Deserializar
            Invoice fra = JsonFra.GetFra(r.JsonResult.ToString());
            // This throw and the one below happen before anything is written to the ERP, so a
            // failed parse leaves no partial invoice.
            if (fra == null)
            {
                throw new Exception("No se ha podido parsear la factura.");
            }

            // Chequear factura
            if (!fra.CheckData())
            {
                // CheckData decides whether the parsed data can be used; the exception reaches the
                // caller.
                throw new Exception("Los datos de la factura no son correctos.");
            }

            // Como parámetro pasar el compra/venta, de momento compra
            bool esCompra = true;

            // Datos del proveedor/cliente
            int nRows; //  De momento no chequeamos número de registros
            // Looks the supplier up by the emitter's tax id; the row count returned in nRows is
            // not used.
            __DatosTercero pro = _activeX.Proveedor.GetTercero(fra.CifEmisor, false, false, out nRows);
            string codPro = pro.Codigo;
            // For an unknown supplier, the dialog is prefilled with the invoice name and tax id
            // and shown with the PDF. Cancelling throws, and the code the user picks replaces
            // codPro.
            if (!_activeX.Proveedor.ExisteTercero(codPro))
            {
                // Abre ventana forzando a insertar el nuevo proveedor
                pro.Nombre = fra.NombreEmisor;
                pro.TaxId = fra.CifEmisor;
                // The first argument is esCompra, so the dialog creates a supplier rather than a
                // customer.
                FrmNuevoTercero fnf = new FrmNuevoTercero(esCompra, _activeX, pro, r.PdfFile);
                if (!fnf.ShowDialog().Equals(DialogResult.OK))
                    throw new Exception("No se ha podido crear el proveedor.");
                codPro = fnf.SelectedCode;
            }

            // Campos parámetrizados en la cabecera de la factura
            string[] camposCab = [GetUlidParam()];
            string[] valoresCab = [r.Ulid];

            // Datos adicionales de la cabecera
            // Contabilidad
            bool esContable = CheckEditEsContable.Checked;
            // Repercusiones contables
            bool repercusionesContables = CheckEditRepercusionesContables.Checked;
            // Generar cartera
            bool generarCartera = CheckEditGenerarCartera.Checked;
            // Borrador
            bool esBorrador = CheckEditBorrador.Checked;
            // Generar Líneas
            bool generarLineas = CheckEditGenerarLineas.Checked;

            // Crear la factura
            DateTime fecha = DateTime.Parse(fra.FechaFactura, new System.Globalization.CultureInfo("es-ES"));
            // The date was parsed with Spanish culture, so day comes before month, and text that
            // cannot be parsed throws. The header must exist before any NuevaLinea call on
            // f.Factura.
            __PridaTec.__Factura f = new __PridaTec.__Factura(_activeX, _activeX.EmpresaActiva, esCompra, fecha, codPro, fra.NumeroFactura, camposCab, valoresCab, esContable,
                                                        repercusionesContables, generarCartera, esBorrador);
            if (f == null)
            {
                throw new Exception("No se ha podido crear la cabecera de la factura.");
            }

            // Añade líneas al documento
            string vatCode = fra.VatCode;
            // All lines below are added to this invoice object, which is saved through f.Grabar.
            a3ERPActiveX.Factura xFra = f.Factura;
            // Parametrizable por si el usuario no quiere importar las líneas
            if (CheckEditGenerarLineas.Checked)
            {
                // One ERP line is added for each extracted line, resolving VAT, lot, serial and
                // article through the supplier-aware helpers.
                foreach (InvoiceLine lin in fra.Lineas)
                {
                    // El tipo de iva se puede leer del propio documento o se puede leer de los parámetros del proveedor
                    string linVatCode = GetTipIvaLinea(codPro, lin);
                    if (String.IsNullOrWhiteSpace(linVatCode))
                    {
                        linVatCode = vatCode; // Si no se ha encontrado tipo de iva en la línea utiliza el de la cabecera
                    }
                    string lote = GetLoteLinea(codPro, lin);
                    string numSerie = GetNumSerieLinea(codPro, lin);

                    // Código de artículo
                    string codArt = GetCodArtProve(codPro, lin);

                    // Añade una línea al documento
                    double quantity = Decimal.ToDouble(lin.Cantidad_dec); // Criterio de los 4 decimales, en la propia línea
                    // Decimal values are converted to double because the line fields are written
                    // with set_AsFloatLin.
                    double price = Decimal.ToDouble(lin.Precio_dec); // Criterio de los 4 decimales, en la propia línea
                    double descPercent1 = Decimal.ToDouble(lin.PorcentajeDescuento_dec); // Criterio de los 4 decimales, en la propia línea
                    // The lot and serial number, when present, are passed on so InsertNewLine can
                    // add a detail entry.
                    InsertNewLine(xFra, esContable, codArt, lin.Descripcion, quantity, price, descPercent1, linVatCode, lote, numSerie);
                }
            }
            else // Generar una línea con total, en lugar de las líneas
            {
                // Añade una línea al documento
                double quantity = 1.0;
                // For example, a taxable base of 150.25 becomes one line of 1 x 150.25, described
                // as "total", at the header VAT code.
                double price = Decimal.ToDouble(fra.BaseImponible_dec); // Criterio de los 4 decimales, en la propia factura
                double descPercent1 = 0.0;
                // The empty article code becomes "0" in InsertNewLine only when esContable is
                // false; otherwise CODART is not written.
                InsertNewLine(xFra, esContable, "", "total", quantity, price, descPercent1, vatCode);
            }

            // Graba la factura
            decimal idFra = f.Grabar();
            // Status is set only for a saved invoice. ErrorMessage carries the new invoice id
            // rather than an error.
            if (idFra > decimal.Zero) r.Status = "Processed";
            // Set whether or not the save succeeded, so a failed save leaves a value of zero or
            // less here.
            r.ErrorMessage = idFra.ToString();
            // Cierra  el documento
            f.Acabar();
            // A positive id is the only success signal; it gates both the PDF link and the opening
            // of the invoice.
            bool result = idFra > decimal.Zero;

            // Vincula la factura con el pdf
            if (result)
            {
                // Links the saved invoice to the PDF path, using esCompra to choose the document
                // side.
                _activeX.Tables.VinculosTable.InsertNewRow(esCompra, (long)idFra, r.PdfFile, "Fichero");
                // Ver la factura obtenida
                if (CheckEditAbrirFra.Checked)
                {
                    // Abre el documento creado
                    OpenDoc(r);
                }
            }
            // Notificación
            Alerts.Show(fra.NumeroFactura ?? "", fra.CifEmisor ?? "", info);
            // The only await in the method, so everything before it runs synchronously on the
            // caller's thread. OpenDoc can throw before this point, after the invoice is already
            // saved and linked.
            await Task.Delay(100);
            return result;
        }

        /// <summary>
        /// Steps for each line: NuevaLinea, then the field setters, an optional detail, and finally
        /// AnadirLinea, which commits the line. Fields must be set between the first and last
        /// calls. It always returns true.
        /// </summary>
        private bool InsertNewLine(a3ERPActiveX.Factura xFra, bool esContable, string code, string description, double quantity, double price, double descPercent1, string vatCode, string lote = "", string numSerie = "")
        {
            // Insertar línea
            xFra.NuevaLinea();

            // Si artículo no es contable, forzamos un código de artículo 0,
            // si el artículo es contable informar o no el código, depende de lo que se desee almacenar
            if (!esContable)
            {
                // CODART is written only for non-accounting invoices, and a blank code becomes
                // "0".
                if (String.IsNullOrWhiteSpace(code))
                {
                    code = "0";
                }
                xFra.set_AsStringLin("CODART", code);
            }

            // almacenar descripción
            xFra.set_AsStringLin("DESCLIN", description);

            // Unidades
            xFra.set_AsFloatLin("UNIDADES", quantity);

            // Precio
            xFra.set_AsFloatLin("PRCMONEDA", price);

            //  Descuento
            xFra.set_AsFloatLin("DESC1", descPercent1);

            // Codigo de iva
            if (!String.IsNullOrWhiteSpace(vatCode))
            {
                // A blank VAT code leaves TIPIVA unset on the line.
                xFra.set_AsStringLin("TIPIVA", vatCode);
            }

            // Lote número de serie
            if (!String.IsNullOrWhiteSpace(lote) || !String.IsNullOrWhiteSpace(numSerie))
            {
                // A detail entry is added when either a lot or a serial number is present,
                // carrying the full line quantity, then the serial, then the lot.
                xFra.AnadirDetalle(quantity, numSerie, lote, "", "");
            }

            // Grabar la línea
            xFra.AnadirLinea();
            // There is no failure path here; errors from the invoice object surface as exceptions.
            return true;
        }

        /// <summary>
        /// The configured field name is joined into the SQL unquoted, while the ULID goes through
        /// ToSql. For example, with "PARAM1" the query becomes ...WHERE PARAM1= followed by the
        /// ULID as ToSql renders it.
        /// </summary>
        private int GetFraIdFromUlid(string ulid)
        {
            // Obtiene el idfacc de la factura convertida a partir del ULID vinculado
            string sql = "SELECT IDFACC FROM CABEFACC WHERE " + GetUlidParam() + "=" + DbEmpresa.ToSql(ulid);
            // The query reads the configured ULID field and returns 0 when no row matches. OpenDoc
            // treats 0 as not found.
            return DbEmpresa.GetQueryValue_int(sql);
        }

        /// <summary>
        /// Abre el documento a3erp facturado
        /// </summary>
        /// <param name="r">1 línea del log</param>
        public override bool OpenDoc(__PdfResultDTO r)
        {
            // Obtener la key valor del ulid
            int key = GetFraIdFromUlid(r.Ulid);
            // A key of 0 means no invoice carries this ULID in the current field, and the method
            // throws instead of opening.
            if (key == 0)
            {
                throw new Exception("No se ha encontrado la factura creada para el ULID: " + r.Ulid);
            }
            // Abre el documento creado
            _activeX.FacturaC.WinEditar(key);
            // Returns true only after WinEditar is called; every failure surfaces as an exception.
            return true;
        }

        /// <summary>
        /// Observa los cambios en el check de generar líneas para mostrar u ocultar las líneas
        /// y asignar un prompt específico en cada caso
        /// </summary>
        /// <param name="sender">N/A</param>
        /// <param name="e">N/A</param>
        private void CheckEditGenerarLineas_CheckedChanged(object sender, EventArgs e)
        {
            // Observa los check de generar líneas
            try
            {
                // Muestra u oculta las opciones de los campos
                GroupControlLineas.Visible = CheckEditGenerarLineas.Checked;
                // Cambia los prompts de forma automática
                string textTBase;
                // Fires only when the value changes. This is why Shown first sets the check to
                // true: a saved value of false then still triggers this handler.
                string textPrompt;
                // Shows the line options group only while lines are generated.
                if (CheckEditGenerarLineas.Checked)
                {
                    // Both branches take their text from hidden editors filled from designer
                    // resources.
                    textPrompt = MemoEditPromptConLineas.Text;
                    textTBase = MemoEditJsonConLineas.Text;
                }
                else
                {
                    textPrompt = MemoEditPromptSinLineas.Text;
                    textTBase = MemoEditJsonSinLineas.Text;
                }
                // Overwrites the visible prompt and template, so hand edits in those editors are
                // lost each time the check changes.
                MemoEditPrompt.Text = textPrompt;
                MemoEditJsonTemplate.Text = textTBase;
            }
            catch (Exception x)
            {
                // Any error is only shown; the prompt and template may then be left unchanged.
                Alerts.Show(x);
            }
        }
        /// <summary>
        /// When unchecked, the text box is hidden; GetTipIvaLinea then ignores it anyway, because
        /// it tests the check first.
        /// </summary>
        private void CheckEditLineaTipoIva_CheckedChanged(object sender, EventArgs e)
        {
            // Visible
            TextEditLineaTipoIva.Visible = CheckEditLineaTipoIva.Checked;
        }

        /// <summary>
        /// Same visibility rule for the lot parameter name used by GetLoteLinea.
        /// </summary>
        private void CheckEditLineaLote_CheckedChanged(object sender, EventArgs e)
        {
            // Visible
            TextEditLineaLote.Visible = CheckEditLineaLote.Checked;
        }

        /// <summary>
        /// Same visibility rule for the serial parameter name used by GetNumSerieLinea.
        /// </summary>
        private void CheckEditLineaNumSerie_CheckedChanged(object sender, EventArgs e)
        {
            // Visible
            TextEditLineaNumSerie.Visible = CheckEditLineaNumSerie.Checked;
        }

        // ***********************************
        // Eventos
        // ***********************************
        private void SimpleButtonProcess_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// The prompt tab is visible only while the endpoint editor is enabled; the designer starts
        /// it hidden.
        /// </summary>
        private void TEndPoint_EnabledChanged(object sender, EventArgs e) => XtraTabPagePrompt.PageVisible = TEndPoint.Enabled;


        /// <summary>
        /// Changes the NIF sent in GetPrompt for later documents only; it is not saved to setup.
        /// </summary>
        private void LabelControlNifEmp_Click(object sender, EventArgs e)
        {
            // Editar el valor del nif de la compañía
            string result = Helper.ShowInputBox("NIF:", "", "", LabelControlNifEmp.Text);
            // A blank or cancelled input keeps the current value.
            if (!String.IsNullOrWhiteSpace(result))
            {
                LabelControlNifEmp.Text = result;
            }
        }

        /// <summary>
        /// Changes the company name sent in GetPrompt; like the NIF, it is not saved.
        /// </summary>
        private void LabelControlNomEmp_Click(object sender, EventArgs e)
        {
            // Editar el valor del nombre de la empresa
            string result = Helper.ShowInputBox("NOMBRE:", "", "", LabelControlNomEmp.Text);
            // Whitespace-only input is ignored, so the name cannot be cleared from here.
            if (!String.IsNullOrWhiteSpace(result))
            {
                // The new text takes effect on the next GetPrompt call.
                LabelControlNomEmp.Text = result;
            }
        }

        // ******************************************
        // Método DISPOSE original de la cabecera
        // ******************************************
        protected override void Dispose(bool disposing)
        {
            // Only the designer container is released here; the base class handles the rest.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            // Must run last so inherited controls are disposed after this form's components.
            base.Dispose(disposing);
        }

        #region Código generado por el Diseñador de Windows Forms

        /// <summary>
        /// Método necesario para admitir el Diseñador. No se puede modificar
        /// el contenido del método con el editor de código.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmDocAI));
            GroupControlFraActions = new DevExpress.XtraEditors.GroupControl();
            CheckEditAbrirFra = new DevExpress.XtraEditors.CheckEdit();
            TextEditParamUlid = new DevExpress.XtraEditors.TextEdit();
            LabelControlParamULID = new DevExpress.XtraEditors.LabelControl();
            CheckEditGenerarLineas = new DevExpress.XtraEditors.CheckEdit();
            CheckEditBorrador = new DevExpress.XtraEditors.CheckEdit();
            CheckEditGenerarCartera = new DevExpress.XtraEditors.CheckEdit();
            CheckEditRepercusionesContables = new DevExpress.XtraEditors.CheckEdit();
            CheckEditEsContable = new DevExpress.XtraEditors.CheckEdit();
            MemoEditPromptConLineas = new DevExpress.XtraEditors.MemoEdit();
            MemoEditPromptSinLineas = new DevExpress.XtraEditors.MemoEdit();
            MemoEditJsonConLineas = new DevExpress.XtraEditors.MemoEdit();
            MemoEditJsonSinLineas = new DevExpress.XtraEditors.MemoEdit();
            GroupControlLineas = new DevExpress.XtraEditors.GroupControl();
            TextEditLineaNumSerie = new DevExpress.XtraEditors.TextEdit();
            TextEditLineaLote = new DevExpress.XtraEditors.TextEdit();
            TextEditLineaTipoIva = new DevExpress.XtraEditors.TextEdit();
            TextEditParamArticulo = new DevExpress.XtraEditors.TextEdit();
            LabelControlParamArticulo = new DevExpress.XtraEditors.LabelControl();
            CheckEditLineaLote = new DevExpress.XtraEditors.CheckEdit();
            CheckEditLineaNumSerie = new DevExpress.XtraEditors.CheckEdit();
            CheckEditLineaTipoIva = new DevExpress.XtraEditors.CheckEdit();
            LabelControlNifEmp = new DevExpress.XtraEditors.LabelControl();
            LabelControlNomEmp = new DevExpress.XtraEditors.LabelControl();
            XtraTabPagePrompt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)GroupControlJsonTemplate).BeginInit();
            GroupControlJsonTemplate.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PanelControlBottom).BeginInit();
            PanelControlBottom.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitCResults).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SplitCResults.Panel1).BeginInit();
            SplitCResults.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitCResults.Panel2).BeginInit();
            SplitCResults.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)splitContainerControl1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)splitContainerControl1.Panel1).BeginInit();
            splitContainerControl1.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)splitContainerControl1.Panel2).BeginInit();
            splitContainerControl1.Panel2.SuspendLayout();
            splitContainerControl1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)GroupControlDocs).BeginInit();
            GroupControlDocs.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)groupControl5).BeginInit();
            groupControl5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonResult.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GroupControlDataEdit).BeginInit();
            GroupControlDataEdit.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)PanelControlButtons).BeginInit();
            PanelControlButtons.SuspendLayout();
            XtraTabPageProcessed.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)GroupControlProcessedDocs).BeginInit();
            GroupControlProcessedDocs.SuspendLayout();
            XtraTabPageLog.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)GroupControlLog).BeginInit();
            GroupControlLog.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)ListBoxControlLog).BeginInit();
            ((System.ComponentModel.ISupportInitialize)panelControl4).BeginInit();
            panelControl4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)MemoEditPrompt.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonTemplate.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)XtraTabC).BeginInit();
            XtraTabC.SuspendLayout();
            XtraTabPageSetup.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)GroupControlApi).BeginInit();
            GroupControlApi.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)TAiModel.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TApiKey.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TEndPoint.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TVatNumber.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TClientName.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TJsonResultsPath).BeginInit();
            TJsonResultsPath.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)TOutputPath.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TInputPath.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TJsonResults.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlResults).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PanelTopDataEdit).BeginInit();
            PanelTopDataEdit.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)Root).BeginInit();
            ((System.ComponentModel.ISupportInitialize)panelControl3).BeginInit();
            panelControl3.SuspendLayout();
            XtraTabPageDocs.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitCEdicion).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SplitCEdicion.Panel1).BeginInit();
            SplitCEdicion.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitCEdicion.Panel2).BeginInit();
            SplitCEdicion.Panel2.SuspendLayout();
            SplitCEdicion.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitCProcessed).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SplitCProcessed.Panel1).BeginInit();
            SplitCProcessed.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitCProcessed.Panel2).BeginInit();
            SplitCProcessed.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)GroupControlPrompt).BeginInit();
            GroupControlPrompt.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitC3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)SplitC3.Panel1).BeginInit();
            SplitC3.Panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)SplitC3.Panel2).BeginInit();
            SplitC3.Panel2.SuspendLayout();
            SplitC3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)TMethod.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PanelBottomDataEdit).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditKeepOriginalPdfs.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditAbrirPdf.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)PictDrag).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GroupControlFraActions).BeginInit();
            GroupControlFraActions.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)CheckEditAbrirFra.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TextEditParamUlid.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditGenerarLineas.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditBorrador.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditGenerarCartera.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditRepercusionesContables.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditEsContable.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditPromptConLineas.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditPromptSinLineas.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonConLineas.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonSinLineas.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)GroupControlLineas).BeginInit();
            GroupControlLineas.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)TextEditLineaNumSerie.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TextEditLineaLote.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TextEditLineaTipoIva.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)TextEditParamArticulo.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditLineaLote.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditLineaNumSerie.Properties).BeginInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditLineaTipoIva.Properties).BeginInit();
            SuspendLayout();
            // 
            // XtraTabPagePrompt
            // 
            XtraTabPagePrompt.PageVisible = false;
            // 
            // GroupControlJsonTemplate
            // 
            GroupControlJsonTemplate.Size = new System.Drawing.Size(472, 598);
            // 
            // LabelControlInfo
            // 
            LabelControlInfo.Size = new System.Drawing.Size(0, 13);
            LabelControlInfo.Text = "";
            // 
            // LabelControlTime
            // 
            LabelControlTime.Location = new System.Drawing.Point(620, 13);
            LabelControlTime.Size = new System.Drawing.Size(0, 13);
            LabelControlTime.Text = "";
            // 
            // SimpleButtonResultsRefresh
            // 
            SimpleButtonResultsRefresh.Appearance.Font = new System.Drawing.Font("Tahoma", 12F);
            SimpleButtonResultsRefresh.Appearance.Options.UseFont = true;
            // 
            // SimpleButtonClear
            // 
            SimpleButtonClear.Appearance.Font = new System.Drawing.Font("Tahoma", 8F);
            SimpleButtonClear.Appearance.Options.UseFont = true;
            // 
            // SimpleButtonAddFiles
            // 
            SimpleButtonAddFiles.Appearance.Font = new System.Drawing.Font("Tahoma", 12F);
            SimpleButtonAddFiles.Appearance.Options.UseFont = true;
            // 
            // ListBoxControlLog
            // 
            ListBoxControlLog.Appearance.Font = new System.Drawing.Font("Consolas", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            ListBoxControlLog.Appearance.Options.UseFont = true;
            // 
            // SimpleButtonClearLog
            // 
            SimpleButtonClearLog.Appearance.Font = new System.Drawing.Font("Tahoma", 8F);
            SimpleButtonClearLog.Appearance.Options.UseFont = true;
            SimpleButtonClearLog.Location = new System.Drawing.Point(2, 532);
            // 
            // MemoEditPrompt
            // 
            MemoEditPrompt.EditValue = resources.GetString("MemoEditPrompt.EditValue");
            MemoEditPrompt.Size = new System.Drawing.Size(586, 573);
            // 
            // MemoEditJsonTemplate
            // 
            MemoEditJsonTemplate.Size = new System.Drawing.Size(468, 573);
            // 
            // XtraTabPageSetup
            // 
            XtraTabPageSetup.Controls.Add(GroupControlLineas);
            XtraTabPageSetup.Controls.Add(MemoEditJsonSinLineas);
            XtraTabPageSetup.Controls.Add(MemoEditJsonConLineas);
            XtraTabPageSetup.Controls.Add(MemoEditPromptSinLineas);
            XtraTabPageSetup.Controls.Add(MemoEditPromptConLineas);
            XtraTabPageSetup.Controls.Add(GroupControlFraActions);
            XtraTabPageSetup.Controls.SetChildIndex(GroupControlApi, 0);
            XtraTabPageSetup.Controls.SetChildIndex(TJsonResultsPath, 0);
            XtraTabPageSetup.Controls.SetChildIndex(GroupControlFraActions, 0);
            XtraTabPageSetup.Controls.SetChildIndex(MemoEditPromptConLineas, 0);
            XtraTabPageSetup.Controls.SetChildIndex(MemoEditPromptSinLineas, 0);
            XtraTabPageSetup.Controls.SetChildIndex(MemoEditJsonConLineas, 0);
            XtraTabPageSetup.Controls.SetChildIndex(MemoEditJsonSinLineas, 0);
            XtraTabPageSetup.Controls.SetChildIndex(GroupControlLineas, 0);
            // 
            // GroupControlApi
            // 
            GroupControlApi.Size = new System.Drawing.Size(1038, 181);
            // 
            // TAiModel
            // 
            TAiModel.Size = new System.Drawing.Size(882, 20);
            // 
            // TApiKey
            // 
            TApiKey.Size = new System.Drawing.Size(882, 20);
            // 
            // TEndPoint
            // 
            TEndPoint.Size = new System.Drawing.Size(660, 20);
            TEndPoint.EnabledChanged += TEndPoint_EnabledChanged;
            // 
            // TVatNumber
            // 
            TVatNumber.Size = new System.Drawing.Size(882, 20);
            // 
            // TClientName
            // 
            TClientName.Size = new System.Drawing.Size(882, 20);
            // 
            // TJsonResultsPath
            // 
            TJsonResultsPath.Size = new System.Drawing.Size(1038, 125);
            // 
            // TOutputPath
            // 
            TOutputPath.Size = new System.Drawing.Size(541, 20);
            // 
            // TInputPath
            // 
            TInputPath.Size = new System.Drawing.Size(882, 20);
            // 
            // TJsonResults
            // 
            TJsonResults.Size = new System.Drawing.Size(882, 20);
            // 
            // PanelTopDataEdit
            // 
            PanelTopDataEdit.Controls.Add(LabelControlNomEmp);
            PanelTopDataEdit.Controls.Add(LabelControlNifEmp);
            PanelTopDataEdit.Controls.SetChildIndex(SimpleButtonCustomizeLayout, 0);
            PanelTopDataEdit.Controls.SetChildIndex(SimpleButtonProcess, 0);
            PanelTopDataEdit.Controls.SetChildIndex(LabelControlNifEmp, 0);
            PanelTopDataEdit.Controls.SetChildIndex(SimpleButtonSaveLayout, 0);
            PanelTopDataEdit.Controls.SetChildIndex(LabelControlNomEmp, 0);
            // 
            // SimpleButtonProcess
            // 
            SimpleButtonProcess.Click += SimpleButtonProcess_Click;
            // 
            // Root
            // 
            Root.Size = new System.Drawing.Size(602, 266);
            // 
            // SimpleButtonClearProcessed
            // 
            SimpleButtonClearProcessed.Appearance.Font = new System.Drawing.Font("Tahoma", 8F);
            SimpleButtonClearProcessed.Appearance.Options.UseFont = true;
            SimpleButtonClearProcessed.Location = new System.Drawing.Point(2, 940);
            // 
            // GroupControlPrompt
            // 
            GroupControlPrompt.Size = new System.Drawing.Size(590, 598);
            // 
            // SplitC3
            // 
            SplitC3.Size = new System.Drawing.Size(1072, 598);
            // 
            // TMethod
            // 
            TMethod.Location = new System.Drawing.Point(798, 40);
            // 
            // PictDrag
            // 
            PictDrag.Location = new System.Drawing.Point(69, 51);
            PictDrag.Size = new System.Drawing.Size(506, 133);
            // 
            // GroupControlFraActions
            // 
            GroupControlFraActions.Controls.Add(CheckEditAbrirFra);
            GroupControlFraActions.Controls.Add(TextEditParamUlid);
            GroupControlFraActions.Controls.Add(LabelControlParamULID);
            GroupControlFraActions.Controls.Add(CheckEditGenerarLineas);
            GroupControlFraActions.Controls.Add(CheckEditBorrador);
            GroupControlFraActions.Controls.Add(CheckEditGenerarCartera);
            GroupControlFraActions.Controls.Add(CheckEditRepercusionesContables);
            GroupControlFraActions.Controls.Add(CheckEditEsContable);
            GroupControlFraActions.Location = new System.Drawing.Point(11, 335);
            GroupControlFraActions.Name = "GroupControlFraActions";
            GroupControlFraActions.Size = new System.Drawing.Size(173, 231);
            GroupControlFraActions.TabIndex = 2;
            GroupControlFraActions.Text = "Setup facturas";
            // 
            // CheckEditAbrirFra
            // 
            CheckEditAbrirFra.Location = new System.Drawing.Point(5, 198);
            CheckEditAbrirFra.Name = "CheckEditAbrirFra";
            CheckEditAbrirFra.Properties.Caption = "Abrir la factura generada";
            CheckEditAbrirFra.Size = new System.Drawing.Size(163, 20);
            CheckEditAbrirFra.TabIndex = 7;
            // 
            // TextEditParamUlid
            // 
            TextEditParamUlid.Location = new System.Drawing.Point(70, 172);
            TextEditParamUlid.Name = "TextEditParamUlid";
            TextEditParamUlid.Size = new System.Drawing.Size(98, 20);
            TextEditParamUlid.TabIndex = 6;
            // 
            // LabelControlParamULID
            // 
            LabelControlParamULID.Location = new System.Drawing.Point(8, 176);
            LabelControlParamULID.Name = "LabelControlParamULID";
            LabelControlParamULID.Size = new System.Drawing.Size(56, 13);
            LabelControlParamULID.TabIndex = 5;
            LabelControlParamULID.Text = "Param ULID";
            // 
            // CheckEditGenerarLineas
            // 
            CheckEditGenerarLineas.Location = new System.Drawing.Point(5, 145);
            CheckEditGenerarLineas.Name = "CheckEditGenerarLineas";
            CheckEditGenerarLineas.Properties.Caption = "Generar Líneas";
            CheckEditGenerarLineas.Size = new System.Drawing.Size(163, 20);
            CheckEditGenerarLineas.TabIndex = 4;
            CheckEditGenerarLineas.CheckedChanged += CheckEditGenerarLineas_CheckedChanged;
            // 
            // CheckEditBorrador
            // 
            CheckEditBorrador.Location = new System.Drawing.Point(5, 65);
            CheckEditBorrador.Name = "CheckEditBorrador";
            CheckEditBorrador.Properties.Caption = "Borrador";
            CheckEditBorrador.Size = new System.Drawing.Size(163, 20);
            CheckEditBorrador.TabIndex = 3;
            // 
            // CheckEditGenerarCartera
            // 
            CheckEditGenerarCartera.EditValue = true;
            CheckEditGenerarCartera.Location = new System.Drawing.Point(5, 117);
            CheckEditGenerarCartera.Name = "CheckEditGenerarCartera";
            CheckEditGenerarCartera.Properties.Caption = "Generar Cartera";
            CheckEditGenerarCartera.Size = new System.Drawing.Size(163, 20);
            CheckEditGenerarCartera.TabIndex = 2;
            // 
            // CheckEditRepercusionesContables
            // 
            CheckEditRepercusionesContables.EditValue = true;
            CheckEditRepercusionesContables.Location = new System.Drawing.Point(5, 91);
            CheckEditRepercusionesContables.Name = "CheckEditRepercusionesContables";
            CheckEditRepercusionesContables.Properties.Caption = "Repercusiones contables";
            CheckEditRepercusionesContables.Size = new System.Drawing.Size(163, 20);
            CheckEditRepercusionesContables.TabIndex = 1;
            // 
            // CheckEditEsContable
            // 
            CheckEditEsContable.Location = new System.Drawing.Point(5, 39);
            CheckEditEsContable.Name = "CheckEditEsContable";
            CheckEditEsContable.Properties.Caption = "Registro contable";
            CheckEditEsContable.Size = new System.Drawing.Size(163, 20);
            CheckEditEsContable.TabIndex = 0;
            // 
            // MemoEditPromptConLineas
            // 
            MemoEditPromptConLineas.EditValue = resources.GetString("MemoEditPromptConLineas.EditValue");
            MemoEditPromptConLineas.Location = new System.Drawing.Point(657, 334);
            MemoEditPromptConLineas.Name = "MemoEditPromptConLineas";
            MemoEditPromptConLineas.Size = new System.Drawing.Size(250, 96);
            MemoEditPromptConLineas.TabIndex = 3;
            MemoEditPromptConLineas.Visible = false;
            // 
            // MemoEditPromptSinLineas
            // 
            MemoEditPromptSinLineas.EditValue = resources.GetString("MemoEditPromptSinLineas.EditValue");
            MemoEditPromptSinLineas.Location = new System.Drawing.Point(657, 436);
            MemoEditPromptSinLineas.Name = "MemoEditPromptSinLineas";
            MemoEditPromptSinLineas.Size = new System.Drawing.Size(250, 96);
            MemoEditPromptSinLineas.TabIndex = 4;
            MemoEditPromptSinLineas.Visible = false;
            // 
            // MemoEditJsonConLineas
            // 
            MemoEditJsonConLineas.EditValue = resources.GetString("MemoEditJsonConLineas.EditValue");
            MemoEditJsonConLineas.Location = new System.Drawing.Point(913, 335);
            MemoEditJsonConLineas.Name = "MemoEditJsonConLineas";
            MemoEditJsonConLineas.Size = new System.Drawing.Size(147, 96);
            MemoEditJsonConLineas.TabIndex = 5;
            MemoEditJsonConLineas.Visible = false;
            // 
            // MemoEditJsonSinLineas
            // 
            MemoEditJsonSinLineas.EditValue = resources.GetString("MemoEditJsonSinLineas.EditValue");
            MemoEditJsonSinLineas.Location = new System.Drawing.Point(913, 437);
            MemoEditJsonSinLineas.Name = "MemoEditJsonSinLineas";
            MemoEditJsonSinLineas.Size = new System.Drawing.Size(147, 96);
            MemoEditJsonSinLineas.TabIndex = 6;
            MemoEditJsonSinLineas.Visible = false;
            // 
            // GroupControlLineas
            // 
            GroupControlLineas.Controls.Add(TextEditLineaNumSerie);
            GroupControlLineas.Controls.Add(TextEditLineaLote);
            GroupControlLineas.Controls.Add(TextEditLineaTipoIva);
            GroupControlLineas.Controls.Add(TextEditParamArticulo);
            GroupControlLineas.Controls.Add(LabelControlParamArticulo);
            GroupControlLineas.Controls.Add(CheckEditLineaLote);
            GroupControlLineas.Controls.Add(CheckEditLineaNumSerie);
            GroupControlLineas.Controls.Add(CheckEditLineaTipoIva);
            GroupControlLineas.Location = new System.Drawing.Point(190, 336);
            GroupControlLineas.Name = "GroupControlLineas";
            GroupControlLineas.Size = new System.Drawing.Size(243, 231);
            GroupControlLineas.TabIndex = 7;
            GroupControlLineas.Text = "Setup líneas";
            GroupControlLineas.Visible = false;
            // 
            // TextEditLineaNumSerie
            // 
            TextEditLineaNumSerie.Location = new System.Drawing.Point(135, 90);
            TextEditLineaNumSerie.Name = "TextEditLineaNumSerie";
            TextEditLineaNumSerie.Size = new System.Drawing.Size(98, 20);
            TextEditLineaNumSerie.TabIndex = 9;
            TextEditLineaNumSerie.ToolTip = "Parametrizable del proveedor con el código de artículo forzado a emplear para este proveedor";
            TextEditLineaNumSerie.Visible = false;
            // 
            // TextEditLineaLote
            // 
            TextEditLineaLote.Location = new System.Drawing.Point(135, 64);
            TextEditLineaLote.Name = "TextEditLineaLote";
            TextEditLineaLote.Size = new System.Drawing.Size(98, 20);
            TextEditLineaLote.TabIndex = 8;
            TextEditLineaLote.ToolTip = resources.GetString("TextEditLineaLote.ToolTip");
            TextEditLineaLote.Visible = false;
            // 
            // TextEditLineaTipoIva
            // 
            TextEditLineaTipoIva.Location = new System.Drawing.Point(135, 38);
            TextEditLineaTipoIva.Name = "TextEditLineaTipoIva";
            TextEditLineaTipoIva.Size = new System.Drawing.Size(98, 20);
            TextEditLineaTipoIva.TabIndex = 7;
            TextEditLineaTipoIva.ToolTip = resources.GetString("TextEditLineaTipoIva.ToolTip");
            TextEditLineaTipoIva.Visible = false;
            // 
            // TextEditParamArticulo
            // 
            TextEditParamArticulo.Location = new System.Drawing.Point(135, 172);
            TextEditParamArticulo.Name = "TextEditParamArticulo";
            TextEditParamArticulo.Size = new System.Drawing.Size(98, 20);
            TextEditParamArticulo.TabIndex = 6;
            TextEditParamArticulo.ToolTip = resources.GetString("TextEditParamArticulo.ToolTip");
            // 
            // LabelControlParamArticulo
            // 
            LabelControlParamArticulo.Location = new System.Drawing.Point(8, 176);
            LabelControlParamArticulo.Name = "LabelControlParamArticulo";
            LabelControlParamArticulo.Size = new System.Drawing.Size(121, 13);
            LabelControlParamArticulo.TabIndex = 5;
            LabelControlParamArticulo.Text = "Param proveedor artículo";
            // 
            // CheckEditLineaLote
            // 
            CheckEditLineaLote.Location = new System.Drawing.Point(5, 65);
            CheckEditLineaLote.Name = "CheckEditLineaLote";
            CheckEditLineaLote.Properties.Caption = "Lotes";
            CheckEditLineaLote.Size = new System.Drawing.Size(114, 20);
            CheckEditLineaLote.TabIndex = 3;
            CheckEditLineaLote.CheckedChanged += CheckEditLineaLote_CheckedChanged;
            // 
            // CheckEditLineaNumSerie
            // 
            CheckEditLineaNumSerie.Location = new System.Drawing.Point(5, 91);
            CheckEditLineaNumSerie.Name = "CheckEditLineaNumSerie";
            CheckEditLineaNumSerie.Properties.Caption = "Números de serie";
            CheckEditLineaNumSerie.Size = new System.Drawing.Size(114, 20);
            CheckEditLineaNumSerie.TabIndex = 1;
            CheckEditLineaNumSerie.CheckedChanged += CheckEditLineaNumSerie_CheckedChanged;
            // 
            // CheckEditLineaTipoIva
            // 
            CheckEditLineaTipoIva.Location = new System.Drawing.Point(5, 39);
            CheckEditLineaTipoIva.Name = "CheckEditLineaTipoIva";
            CheckEditLineaTipoIva.Properties.Caption = "Tipo de iva por línea";
            CheckEditLineaTipoIva.Size = new System.Drawing.Size(124, 20);
            CheckEditLineaTipoIva.TabIndex = 0;
            CheckEditLineaTipoIva.ToolTip = "Marcado: Leer el tipo de iva de las líneas";
            CheckEditLineaTipoIva.CheckedChanged += CheckEditLineaTipoIva_CheckedChanged;
            // 
            // LabelControlNifEmp
            // 
            LabelControlNifEmp.Appearance.ForeColor = System.Drawing.Color.Blue;
            LabelControlNifEmp.Appearance.Options.UseForeColor = true;
            LabelControlNifEmp.Location = new System.Drawing.Point(130, 12);
            LabelControlNifEmp.Name = "LabelControlNifEmp";
            LabelControlNifEmp.Size = new System.Drawing.Size(17, 13);
            LabelControlNifEmp.TabIndex = 4;
            LabelControlNifEmp.Text = "NIF";
            LabelControlNifEmp.Click += LabelControlNifEmp_Click;
            // 
            // LabelControlNomEmp
            // 
            LabelControlNomEmp.Appearance.ForeColor = System.Drawing.Color.Blue;
            LabelControlNomEmp.Appearance.Options.UseForeColor = true;
            LabelControlNomEmp.Location = new System.Drawing.Point(223, 12);
            LabelControlNomEmp.Name = "LabelControlNomEmp";
            LabelControlNomEmp.Size = new System.Drawing.Size(46, 13);
            LabelControlNomEmp.TabIndex = 5;
            LabelControlNomEmp.Text = "EMPRESA";
            LabelControlNomEmp.Click += LabelControlNomEmp_Click;
            // 
            // FrmDocAI
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(1062, 651);
            Name = "FrmDocAI";
            Text = "Docus AI - A3erp";
            Load += FrmDocAI_Load;
            Shown += FrmDocAI_Shown;
            XtraTabPagePrompt.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)GroupControlJsonTemplate).EndInit();
            GroupControlJsonTemplate.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)PanelControlBottom).EndInit();
            PanelControlBottom.ResumeLayout(false);
            PanelControlBottom.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)SplitCResults.Panel1).EndInit();
            SplitCResults.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitCResults.Panel2).EndInit();
            ((System.ComponentModel.ISupportInitialize)SplitCResults).EndInit();
            SplitCResults.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)splitContainerControl1.Panel1).EndInit();
            splitContainerControl1.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)splitContainerControl1.Panel2).EndInit();
            splitContainerControl1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)splitContainerControl1).EndInit();
            splitContainerControl1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)GroupControlDocs).EndInit();
            GroupControlDocs.ResumeLayout(false);
            GroupControlDocs.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)groupControl5).EndInit();
            groupControl5.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonResult.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)GroupControlDataEdit).EndInit();
            GroupControlDataEdit.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)PanelControlButtons).EndInit();
            PanelControlButtons.ResumeLayout(false);
            XtraTabPageProcessed.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)GroupControlProcessedDocs).EndInit();
            GroupControlProcessedDocs.ResumeLayout(false);
            XtraTabPageLog.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)GroupControlLog).EndInit();
            GroupControlLog.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)ListBoxControlLog).EndInit();
            ((System.ComponentModel.ISupportInitialize)panelControl4).EndInit();
            panelControl4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)MemoEditPrompt.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonTemplate.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)XtraTabC).EndInit();
            XtraTabC.ResumeLayout(false);
            XtraTabPageSetup.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)GroupControlApi).EndInit();
            GroupControlApi.ResumeLayout(false);
            GroupControlApi.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)TAiModel.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TApiKey.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TEndPoint.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TVatNumber.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TClientName.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TJsonResultsPath).EndInit();
            TJsonResultsPath.ResumeLayout(false);
            TJsonResultsPath.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)TOutputPath.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TInputPath.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TJsonResults.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)LayoutControlResults).EndInit();
            ((System.ComponentModel.ISupportInitialize)PanelTopDataEdit).EndInit();
            PanelTopDataEdit.ResumeLayout(false);
            PanelTopDataEdit.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)Root).EndInit();
            ((System.ComponentModel.ISupportInitialize)panelControl3).EndInit();
            panelControl3.ResumeLayout(false);
            XtraTabPageDocs.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitCEdicion.Panel1).EndInit();
            SplitCEdicion.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitCEdicion.Panel2).EndInit();
            SplitCEdicion.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitCEdicion).EndInit();
            SplitCEdicion.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitCProcessed.Panel1).EndInit();
            SplitCProcessed.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitCProcessed.Panel2).EndInit();
            ((System.ComponentModel.ISupportInitialize)SplitCProcessed).EndInit();
            SplitCProcessed.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)GroupControlPrompt).EndInit();
            GroupControlPrompt.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitC3.Panel1).EndInit();
            SplitC3.Panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitC3.Panel2).EndInit();
            SplitC3.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)SplitC3).EndInit();
            SplitC3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)TMethod.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)PanelBottomDataEdit).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditKeepOriginalPdfs.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditAbrirPdf.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)PictDrag).EndInit();
            ((System.ComponentModel.ISupportInitialize)GroupControlFraActions).EndInit();
            GroupControlFraActions.ResumeLayout(false);
            GroupControlFraActions.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)CheckEditAbrirFra.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TextEditParamUlid.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditGenerarLineas.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditBorrador.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditGenerarCartera.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditRepercusionesContables.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditEsContable.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditPromptConLineas.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditPromptSinLineas.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonConLineas.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)MemoEditJsonSinLineas.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)GroupControlLineas).EndInit();
            GroupControlLineas.ResumeLayout(false);
            GroupControlLineas.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)TextEditLineaNumSerie.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TextEditLineaLote.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TextEditLineaTipoIva.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)TextEditParamArticulo.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditLineaLote.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditLineaNumSerie.Properties).EndInit();
            ((System.ComponentModel.ISupportInitialize)CheckEditLineaTipoIva.Properties).EndInit();
            ResumeLayout(false);
        }

        #endregion Código generado por el Diseñador de Windows Forms
    }
}
