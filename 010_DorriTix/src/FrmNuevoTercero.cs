using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DxFW;

namespace DorriTix
{
    /// <summary>
    /// Alta en a3ERP de un proveedor (o cliente) con los datos del documento: código (el siguiente si se deja vacío),
    /// nombre y NIF, con el PDF del documento al lado. SelectedCode tiene el código creado al aceptar.
    /// </summary>
    public class FrmNuevoTercero : XtraForm
    {
        private readonly __PridaTec.__Tercero _tercero;
        private TextEdit TextEditCodigo;
        private TextEdit TextEditNombre;
        private TextEdit TextEditNif;
        private SimpleButton SimpleButtonAceptar;
        private SimpleButton SimpleButtonCancelar;
        private PanelControl PanelControlPdf;

        public string SelectedCode { get; private set; }

        public FrmNuevoTercero(bool esCompra, __PridaTec activeX, __DatosTercero datos, string pdfFile)
        {
            _tercero = activeX.GetTercero(esCompra);
            Text = esCompra ? "Nuevo proveedor" : "Nuevo cliente";
            ClientSize = new Size(900, 600);
            StartPosition = FormStartPosition.CenterParent;

            var datosPanel = new PanelControl { Dock = DockStyle.Left, Width = 300, Padding = new Padding(10) };
            TextEditCodigo = new TextEdit { Name = "TextEditCodigo", Dock = DockStyle.Top, Text = datos.Codigo ?? "" };
            TextEditNombre = new TextEdit { Name = "TextEditNombre", Dock = DockStyle.Top, Text = datos.Nombre ?? "" };
            TextEditNif = new TextEdit { Name = "TextEditNif", Dock = DockStyle.Top, Text = datos.TaxId ?? "" };
            SimpleButtonAceptar = new SimpleButton { Name = "SimpleButtonAceptar", Text = "Aceptar", Dock = DockStyle.Bottom };
            SimpleButtonCancelar = new SimpleButton { Name = "SimpleButtonCancelar", Text = "Cancelar", Dock = DockStyle.Bottom, DialogResult = DialogResult.Cancel };
            SimpleButtonAceptar.Click += SimpleButtonAceptar_Click;
            // Docked controls are added last first, so the fields read top to bottom.
            datosPanel.Controls.AddRange(new Control[]
            {
                SimpleButtonCancelar, SimpleButtonAceptar, TextEditNif, new LabelControl { Text = "NIF", Dock = DockStyle.Top },
                TextEditNombre, new LabelControl { Text = "Nombre", Dock = DockStyle.Top },
                TextEditCodigo, new LabelControl { Text = "Código (vacío: el siguiente)", Dock = DockStyle.Top },
            });
            PanelControlPdf = new PanelControl { Dock = DockStyle.Fill };
            Controls.Add(PanelControlPdf);
            Controls.Add(datosPanel);
            AcceptButton = SimpleButtonAceptar;
            CancelButton = SimpleButtonCancelar;
            DxFW.Pdf.Helper.ShowPdf(PanelControlPdf, pdfFile);
        }

        private void SimpleButtonAceptar_Click(object sender, EventArgs e)
        {
            try
            {
                string cliPro = _tercero.GetCliProString();
                var campos = new List<string> { "Nom" + cliPro, "Nif" + cliPro };
                var valores = new List<object> { TextEditNombre.Text.Trim(), TextEditNif.Text.Trim() };
                if (!string.IsNullOrWhiteSpace(TextEditCodigo.Text))
                {
                    campos.Add(_tercero.CamposClave[0]);
                    valores.Add(TextEditCodigo.Text.Trim());
                }
                // The master stays open after saving so that the code given to the new row can be read back.
                _tercero.NuevoRegistro(campos.ToArray(), valores.ToArray(), false, true);
                SelectedCode = _tercero.Maestro.get_AsString(_tercero.CamposClave[0]);
                _tercero.Acabar();
                DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                Alerts.Show(ex);
            }
        }
    }
}
