/*
 * Application context built on __SymeNex that hands out one shared connection and one master per
 * table: groups, forms, users, pages, controls and data sources. Each is created on first access
 * and cached in a field, so every caller gets the same instance for the life of this object. The
 * masters take this object in their constructors and read Cnx and their table from it.
 */
namespace SymeNexW
{
    public class __SDF : FenraNex.__SymeNex
    {
        #region Conexion
        private StrMaestroDX.__Conexion _cnx;
        public StrMaestroDX.__Conexion Cnx
        {
            get
            {
                // The connection is made once, with the default data-structure value and two empty
                // strings, and is then reused.
                if (_cnx == null)
                    _cnx = new StrMaestroDX.__Conexion(this, default(StrMaestroDX.__Maestro.EstructuraDatosMaestros), "", "");
                return _cnx;
            }
        }
        #endregion

        #region Maestros
        private Tables.__GroupsMaster _groupsMaster;
        public Tables.__GroupsMaster GroupsMaster
        {
            get
            {
                if (_groupsMaster == null)
                    _groupsMaster = new Tables.__GroupsMaster(this);
                return _groupsMaster;
            }
        }

        private Tables.__FormsMaster _formsMaster;
        public Tables.__FormsMaster FormsMaster
        {
            get
            {
                if (_formsMaster == null)
                    _formsMaster = new Tables.__FormsMaster(this);
                return _formsMaster;
            }
        }

        private Tables.__UsersMaster _usersMaster;
        public Tables.__UsersMaster UsersMaster
        {
            get
            {
                if (_usersMaster == null)
                    _usersMaster = new Tables.__UsersMaster(this);
                return _usersMaster;
            }
        }
        private Tables.__PagesMaster _pagesMaster;
        public Tables.__PagesMaster PagesMaster
        {
            get
            {
                // Building the pages master reads Cnx and PagesTable from this object, so the
                // connection is created first if it does not yet exist.
                if (_pagesMaster == null)
                    _pagesMaster = new Tables.__PagesMaster(this);
                return _pagesMaster;
            }
        }
        private Tables.__ControlsMaster _controlsMaster;
        public Tables.__ControlsMaster ControlsMaster
        {
            get
            {
                // The same cached instance is what __ControlsMaster.AddControl reaches through
                // ControlsMaster.
                if (_controlsMaster == null)
                    _controlsMaster = new Tables.__ControlsMaster(this);
                return _controlsMaster;
            }
        }
        private Tables.__DataSourcesMaster _dataSourcesMaster;
        public Tables.__DataSourcesMaster DataSourcesMaster
        {
            get
            {
                // Also built from Cnx, with the data sources table.
                if (_dataSourcesMaster == null)
                    _dataSourcesMaster = new Tables.__DataSourcesMaster(this);
                return _dataSourcesMaster;
            }
        }
        #endregion

        #region Constructor
        /// <summary>
        /// Arguments, null by default, go to the base unchanged.
        /// </summary>
        public __SDF(string[] args = null)
            : base(args)
        {
        }
        #endregion
    }
}
