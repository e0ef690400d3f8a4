/*
 * Loads application settings from a YAML-named file in the application directory, preferring the
 * .yml name and falling back to the .yaml one. The constructor reads the settings at once. With no
 * file, RaiseOnException defaults to true, but a file that lacks that key gives false.
 */
using VALRITO.Setup;

namespace DorriTix
{
  public class __Setup
  {
    public const string SetupFileName1 = "DorriTix.yml";
    public const string SetupFileName2 = "DorriTix.yaml";
    private VALRITO.Setup.__Setup _setup;

    /// <summary>
    /// Returns the .yml path when that file exists; otherwise it returns the .yaml path, whether or
    /// not that file exists.
    /// </summary>
    public static string SetupFileFullPath
    {
      get
      {
        string path = AppDirectory + VALRITO.Sys.File.PathSeparator + SetupFileName1;
        if ( System.IO.File.Exists( path ) )
        {
          return path;
        }
        else
        {
          return AppDirectory + VALRITO.Sys.File.PathSeparator + SetupFileName2;
        }
      }
    }
    public static string AppDirectory => VALRITO.Sys.Info.Application.Directory;
    public bool OcultarBarraProgreso { get; private set; }
    public bool RaiseOnException { get; private set; }
    public bool OmitirMensajes { get; private set; }
    public string EmpresaDefecto { get; private set; }

    public bool ExistsSetupFile => System.IO.File.Exists( SetupFileFullPath );



    public __Setup()
    {
      ReadSetup();
    }




    /// <summary>
    /// Returns true only when a file was read; otherwise it applies the defaults and returns false.
    /// A read error is rethrown with the path.
    /// </summary>
    public bool ReadSetup()
    {
      try
      {
        if ( System.IO.File.Exists( __Setup.SetupFileFullPath ) )
        {
          _setup = new VALRITO.Setup.__Setup( SetupFileFullPath, __SetupBase.SetupTypes.PlainText );
          if ( _setup == null )
          {
            return false;
          }
          OcultarBarraProgreso = _setup.GetValue_bool( "A3_OcultarBarraProgreso", false );
          EmpresaDefecto = _setup.GetValue( "A3_EmpresaDefecto", string.Empty );
          RaiseOnException = _setup.GetValue_bool( "A3_RaiseOnException", false );
          OmitirMensajes = _setup.GetValue_bool( "A3_OmitirMensajes", false );
          return true;
        }
        else
        {
          OcultarBarraProgreso = false;
          EmpresaDefecto = string.Empty;
          RaiseOnException = true;
          OmitirMensajes = false;
          return false;
        }
      }
      catch ( System.Exception ex )
      {
        throw new System.Exception( "Error leyendo configuración " + SetupFileFullPath, ex );
      }
    }
  }
}
