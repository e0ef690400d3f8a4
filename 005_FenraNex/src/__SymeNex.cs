/*
 * Configures the SymeNex application on top of the framework's current-user app. It fixes the app
 * code, English as the language and use of the machines and access-log tables, supplies the setup
 * and database model, and returns no companies table definition. The five table wrappers are
 * created on first access from the shared AppDb and reused afterwards. GetFormsQuery calls
 * GroupsTable to turn a group id into a filter that covers the group and all of its descendants,
 * while GetGroupsQuery lists the groups that are not canceled.
 */
using VALRITO.App;
using VALRITO.Tools;
using VALRITO.Data.Model;
using FenraNex.Tables;

namespace FenraNex
{
    /// <summary>
    /// SymeNexApplication
    /// </summary>
    /// <remarks>
    /// Modify this class to change the application's behaviour
    /// </remarks>
//+CodeGen.NET.BeginRegion DesignerGenerated
    public class __SymeNex : VALRITO.App.__CurrentUserApp
//-CodeGen.NET.EndRegion
    {
//+CodeGen.NET.BeginRegion App Code
        /// <summary>Application code</summary>
        public const string APP = "SymeNex";

        /// <summary>
        /// Each wrapper field stays null until its property is first read, and from then on holds
        /// the single instance built on AppDb.
        /// </summary>
        __DataFormsTable _dataFormsTable;
        public __DataFormsTable DataFormsTable {
            get {
                if (_dataFormsTable == null)
                {
                    _dataFormsTable = new __DataFormsTable(AppDb);
                }
                return _dataFormsTable;
            }
        }

        __GroupsTable _groupsTable;
        public __GroupsTable GroupsTable {
            get {
                if (_groupsTable == null)
                {
                    _groupsTable = new __GroupsTable(AppDb);
                }
                return _groupsTable;
            }
        }

        __PagesTable _pagesTable;
        /// <summary>PagesTable</summary>
        public __PagesTable PagesTable {
            get {
                if (_pagesTable == null)
                {
                    _pagesTable = new __PagesTable(AppDb);
                }
                return _pagesTable;
            }
        }

        __ControlsTable _controlsTable;
        /// <summary>ControlsTable</summary>
        public __ControlsTable ControlsTable {
            get {
                if (_controlsTable == null)
                {
                    _controlsTable = new __ControlsTable(AppDb);
                }
                return _controlsTable;
            }
        }

        __DataSourcesTable _dataSourcesTable;
        /// <summary>DataSourcesTable</summary>
        public __DataSourcesTable DataSourcesTable {
            get {
                if (_dataSourcesTable == null) {
                    _dataSourcesTable = new __DataSourcesTable(AppDb);
                }
                return _dataSourcesTable;
            }
        }

        /// <summary>
        /// SymeNex Application
        /// </summary>
        /// <param name="args">Application initialization arguments</param>
        public __SymeNex(string[] args = null): base(APP, args)
        {
        }
//+CodeGen.NET.EndRegion

//+CodeGen.NET.BeginRegion DesignerGenerated
        protected override IAppSetup CreateAppSetup()
        {
            // Forwards this instance's app code and any forced setup file to __AppSetup, which
            // passes both to its base.
            return new __AppSetup(this.AppCode, this.ForcedAppSetupFile);
        }
        public override VALRITO.Data.Model.Languages Language
        {
            get { return VALRITO.Data.Model.Languages.EN; }
        }
        public override bool UseMachinesTable
        {
            get { return true; }
        }
        public override bool UseAccessLogTable
        {
            get { return true; }
        }
//-CodeGen.NET.EndRegion

        // The structure check creates the FenraNex tables along with the framework's.
        public override __CurrentUserDbModel CreateDbModel()
        {
            // Returning the SymeNex model means its constructor declares the framework tables and
            // the FenraNex tables together.
            return new __SymeNexDbModel(this);
        }

        #region Tables definitions

        public override VALRITO.Data.ITableDefinition GetCompaniesTableDefinition()
        {
            // Returning null gives the framework no companies table definition for this
            // application.
            return null;
        }
        #endregion

        #region Groups
        public string GetGroupsQuery()
        {
            // The Spanish aliases (Grupo, NombreGrupo, Orden) are the column names callers see, so
            // renaming them affects any code that reads the result by name.
            string sql = "SELECT G.GroupId, G.ParentGroupId, GroupCode Grupo, GroupName NombreGrupo, G.GroupOrder Orden FROM Groups G WHERE G.CancelationDate IS NULL ORDER BY G.GroupOrder, G.GroupCode";

            return sql;
        }

        #endregion

        #region Forms
        public string GetFormsQuery(int groupId)
        {
            // The LEFT JOIN keeps forms that have no group, with a null Grupo, as long as no group
            // filter is added.
            string sql = "SELECT F.FormId Id, F.FormCode Codigo, F.FormName Nombre, F.FormTitle Titulo, G.GroupCode Grupo, F.FormOrder Orden FROM Forms F LEFT JOIN Groups G ON F.GroupId=G.GroupId " +
                       "WHERE F.CancelationDate IS NULL";

            // For groupId 0 the filter is empty, and every form that is not canceled is listed.
            // For group 5 with child 7, the WHERE clause becomes "F.CancelationDate IS NULL AND
            // (F.GroupId=5 OR F.GroupId=7)".
            string groupFilter = GroupsTable.GetGroupFilter("F.GroupId", groupId, true);
            // The parentheses keep the whole OR-chain under the cancelation test; without them,
            // AND would apply only to the first term, and canceled forms of child groups would
            // appear.
            if(!string.IsNullOrWhiteSpace(groupFilter)) 
                sql += " AND (" + groupFilter + ")";
            
            sql += " ORDER BY F.FormOrder, F.FormCode";

            return sql;
        }

        #endregion
    }
}
