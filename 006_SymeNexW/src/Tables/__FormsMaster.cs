/*
 * Shows a master screen over the data-forms table through the shared __Maestro base and adds two
 * toolbar buttons that act on the selected row. WinPantallaMaestro gets the form from the base,
 * adds the buttons only to a newly created form, then shows it either modally or as an MDI child.
 * Each button handler finds the master form from the clicked item and reads its current row. It
 * converts that row with GetRow and opens either the designer or the form itself, using the stored
 * configuration.
 */
using DevExpress.XtraBars;
using DxFW;
using static DxFW.Grid;
using DxFW.Images;
using VALRITO;
using VALRITO.Data;
using FenraNex;
using StrMaestroDX;
using System;
using System.Windows.Forms;

namespace SymeNexW.Tables
{
  /// <summary>
  /// Maestro de los formularios, aqui se puede modificar los formularios
  /// y mostrarlos.
  /// </summary>
  public class __FormsMaster : __Maestro
  {
    /// <summary>
    /// Kept so both handlers can pass the same configuration to the windows they open.
    /// </summary>
    __SDF _sdf;

    /// <summary>
    /// Constructor, pasar la configuración para acceder a la tabla.
    /// </summary>
    /// <param name="sdf"></param>
    public __FormsMaster(__SDF sdf)
      : base(sdf.Cnx, sdf.DataFormsTable, 300)
    {
      _sdf = sdf;
    }

    /// <summary>
    /// Esta función construye la pantalla maestro.
    /// </summary>
    public override Form WinPantallaMaestro(Form parentForm, string filter = "",
      bool forceReload = false)
    {
      FMaestro f = base.WinForm_Maestro(parentForm, filter, forceReload);


      // The buttons are added only when the new-form flag is set, so they are added once for each
      // form instance rather than on every call.
      if (f.FormularioRecienCreado)
      {
        BarButtonItem bbiDesigner = new BarButtonItem();
        bbiDesigner.Caption = "Diseñador de formulario";
        bbiDesigner.ItemClick += BbiFormDesigner_ItemClick;
        DxFW.Bars.SetSvgImage(bbiDesigner, ImageKeys.Template, 0,
          ImageKeys.ImagesFolder);

        f.Z_BarManager.Bars[0].AddItem(bbiDesigner);



        BarButtonItem bbiExe = new BarButtonItem();
        bbiExe.Caption = "Mostrar formulario";
        bbiExe.ItemClick += BbiFormRun_ItemClick;
        DxFW.Bars.SetSvgImage(bbiExe, ImageKeys.Display, 0,
          ImageKeys.ImagesFolder);

        f.Z_BarManager.Bars[0].AddItem(bbiExe);
      }

      // With no parent, ShowDialog blocks until the master closes; otherwise the form becomes an
      // MDI child and the method returns at once.
      if (parentForm == null)
        f.ShowDialog();
      else
      {
        f.MdiParent = parentForm;
        f.Show();
      }


      return f;
    }

    /// <summary>
    /// Abre el diseñador del formulario seleccionado en el maestro.
    /// </summary>
    void BbiFormDesigner_ItemClick(object sender, ItemClickEventArgs e)
    {
      StrMaestroDX.FMaestro f;

      try
      {
        BarManager b = null;
        // The master is found from the clicked item, so this one handler serves any open master
        // window.
        f = Conexion.DimeFMaestro(sender, ref b);
        if (f == null)
          throw new Exception("No se pudo obtener el formulario maestro");

        System.Data.DataRow r = f.FilaActual(true);
        // With no current row there is nothing to open, so the click does nothing.
        if (r != null)
        {
          IRow row = base.GetRow(r, false);
          FrmFormDesigner fr = new FrmFormDesigner(_sdf, row);
          // The new window joins the master's MDI parent; for a modal master that parent is null
          // and the window opens on its own.
          fr.MdiParent = f.MdiParent;
          fr.Show();
        }
      }
      catch (Exception ex)
      {
        // Any failure, including a master form that could not be found, is shown to the user
        // rather than thrown out of the event.
        Alerts.Show(ex);
      }
    }

    /// <summary>
    /// Muestra el formulario seleccionado en el maestro.
    /// </summary>
    void BbiFormRun_ItemClick(object sender, ItemClickEventArgs e)
    {
      StrMaestroDX.FMaestro f;

      try
      {
        BarManager b = null;
        f = Conexion.DimeFMaestro(sender, ref b);
        if (f == null)
          throw new Exception("No se pudo obtener el formulario maestro");

        System.Data.DataRow r = f.FilaActual(true);
        if (r != null)
        {
          IRow row = base.GetRow(r, false);
          FrmForm fr = new FrmForm(_sdf, row, null);
          fr.MdiParent = f.MdiParent;
          fr.Show();
        }
      }
      catch (Exception ex)
      {
        Alerts.Show(ex);
      }
    }
  }
}
