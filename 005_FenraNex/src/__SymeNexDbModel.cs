//+CodeGen.NET.BeginRegion File: __SymeNexDbModel
//+CodeGen.NET.BeginRegion DesignerGenerated

using System;
using System.IO;

using VALRITO;
using VALRITO.App;
using VALRITO.Data;
using VALRITO.Data.Model;

namespace FenraNex
{
    /// <summary>
    /// Base de datos 'SymeNexDbModel'
    /// </summary>
	public class __SymeNexDbModel : VALRITO.App.__CurrentUserDbModel
//-CodeGen.NET.EndRegion
	{
	    /// <summary>
	    /// The tables are declared during construction, so the model is complete once the
	    /// constructor returns.
	    /// </summary>
	    public __SymeNexDbModel(VALRITO.App.__CurrentUserApp app): base(app)
	    {
	        // LoadTables is overridden below, so this call runs the override, which first loads
	        // the framework's tables and then adds the SymeNex ones.
	        LoadTables();
	    }
        //+CodeGen.NET.BeginRegion File: Tabla: Fonts, Base: Model generado a partir del esquema de la base de datos
//+CodeGen.NET.BeginRegion DesignerGenerated

        protected override bool LoadTables()
        {
            // The base result is ignored; this method returns true whatever the framework load
            // reports.
            base.LoadTables();

            VALRITO.Data.Model.__TableModelBase t_Fonts;
            // Fonts and Groups are declared with literal names. Forms, Pages, Controls and
            // DataSources take their table names and standard column names from the static
            // definitions in the table classes, so renaming one of those definitions moves the
            // matching declaration with it.
            t_Fonts = AddTable("", "", "Fonts", "FontId", "", "");
            // Throughout this method, the sixth and ninth arguments are true only for a table's id
            // column, the tenth is true only for its code column, and every column passes true as
            // the eighth argument.
            t_Fonts.AddColumn("FontId", "int", 0, 0, 0, true, null, true, true, false, "", "", "");
            // Every table here declares its code column as varchar with size 15 and its name or
            // description columns with size 50, so codes passed to calls such as AddControl are
            // declared at that size.
            t_Fonts.AddColumn("FontCode", "varchar", 15, 0, 0, false, null, true, false, true, "", "", "");
            t_Fonts.AddColumn("Description", "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("FontName", "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            // FontSize is the only column with non-zero fourth and fifth arguments (5 and 2); the
            // varchar columns give their size in the third argument instead.
            t_Fonts.AddColumn("FontSize", "Decimal", 0, 5, 2, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("Bold", "bit", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("Italic", "bit", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("Underline", "bit", 0, 0, 0, false, null, true, false, false, "", "", "");
            // Fonts carries the create, update, cancel and block date columns, but unlike every
            // other table here it has no matching user-id columns.
            t_Fonts.AddColumn("CreateDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("UpdateDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("CancelationDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("BlockDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Fonts.AddColumn("Notes", "text", 0, 0, 0, false, null, true, false, false, "", "", "");

            VALRITO.Data.Model.__TableModelBase t_Groups;
            // Groups is declared before Forms, Forms before Pages, and Pages before Controls, so
            // each table named in a reference argument appears earlier in this method, apart from
            // the self-references and Users.
            t_Groups = AddTable("", "", "Groups", "GroupId", "", "");
            t_Groups.AddColumn("GroupId", "int", 0, 0, 0, true, null, true, true, false, "", "", "");
            t_Groups.AddColumn("GroupCode", "varchar", 15, 0, 0, false, null, true, false, true, "", "", "");
            t_Groups.AddColumn("GroupName", "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            t_Groups.AddColumn("GroupOrder", "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            // A reference column passes "NULL" as its seventh argument and names the referenced
            // table and column in the eleventh and twelfth. Here Groups refers to itself, which is
            // the link GetGroupFilter follows to collect child groups.
            t_Groups.AddColumn("ParentGroupId", "int", 0, 0, 0, false, "NULL", true, false, false, "Groups", "GroupId", "");
            t_Groups.AddColumn("CreateDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            // The create, update, cancel and block user columns each reference Users.UserId and
            // pair with the date column of the same kind.
            t_Groups.AddColumn("CreateUserId", "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_Groups.AddColumn("UpdateDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Groups.AddColumn("UpdateUserId", "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_Groups.AddColumn("CancelationDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Groups.AddColumn("CancelationUserId", "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_Groups.AddColumn("BlockDate", "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_Groups.AddColumn("BlockUserId", "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_Groups.AddColumn("Notes", "text", 0, 0, 0, false, null, true, false, false, "", "", "");

            // The definition comes from the same static method that __DataFormsTable uses at run
            // time, so the table declared here and the wrapper's table share the name "Forms".
            VALRITO.Data.__TableDefinition def__DataFormsTable = Tables.__DataFormsTable.GetDataFormsTableDef(_db.Schema);
            VALRITO.Data.Model.__TableModelBase t_DataFormsTable;
            t_DataFormsTable = AddTable("", "", def__DataFormsTable.TableName, def__DataFormsTable.IdColumn, "", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.IdColumn, "int", 0, 0, 0, true, null, true, true, false, "", "", "");
            // CodeColumns is used here as a single column name, which holds only while the
            // definition names one code column.
            t_DataFormsTable.AddColumn(def__DataFormsTable.CodeColumns, "varchar", 15, 0, 0, false, null, true, false, true, "", "", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.NameColumn, "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            // FormTitle is declared only here, not in the definition; GetFormsQuery reads it under
            // the alias Titulo.
            t_DataFormsTable.AddColumn("FormTitle", "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.OrderColumn, "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            // GroupId links a form to Groups and is the column GetFormsQuery filters through
            // GetGroupFilter; a form whose GroupId is null still appears in the unfiltered list
            // because of the LEFT JOIN.
            t_DataFormsTable.AddColumn("GroupId", "int", 0, 0, 0, false, "NULL", true, false, false, "Groups", "GroupId", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.CreateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.CreateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.UpdateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.UpdateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.CancelDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.CancelUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.BlockDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.BlockUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataFormsTable.AddColumn(def__DataFormsTable.NotesColumn, "text", 0, 0, 0, false, null, true, false, false, "", "", "");

            // Pages follows the same pattern as Forms, with its names taken from
            // __PagesTable.GetPagesTableDef.
            VALRITO.Data.__TableDefinition def__PagesTable = Tables.__PagesTable.GetPagesTableDef(_db.Schema);
            VALRITO.Data.Model.__TableModelBase t_PagesTable;
            t_PagesTable = AddTable("", "", def__PagesTable.TableName, def__PagesTable.IdColumn, "", "");
            t_PagesTable.AddColumn(def__PagesTable.IdColumn, "int", 0, 0, 0, true, null, true, true, false, "", "", "");
            t_PagesTable.AddColumn(def__PagesTable.CodeColumns, "varchar", 15, 0, 0, false, null, true, false, true, "", "", "");
            t_PagesTable.AddColumn(def__PagesTable.NameColumn, "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            // FormId and its target "Forms" are literal names, not read from the Forms definition,
            // so they, along with the FormId filters in __PagesTable, do not follow a rename of
            // that definition.
            t_PagesTable.AddColumn("FormId", "int", 0, 0, 0, false, "NULL", true, false, false, "Forms", "FormId", "");
            t_PagesTable.AddColumn(def__PagesTable.OrderColumn, "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_PagesTable.AddColumn("Lines", "bit", 0, 0, 0, false, null, true, false, false, "", "", "");
            // Like Groups, the parent column references the id column.
            t_PagesTable.AddColumn("ParentPageId", "int", 0, 0, 0, false, "NULL", true, false, false, "Pages", "PageId", "");
            // Lines is a bit column and VisibilitySqlCondition is unbounded text; neither carries
            // a reference.
            t_PagesTable.AddColumn("VisibilitySqlCondition", "text", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_PagesTable.AddColumn(def__PagesTable.CreateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_PagesTable.AddColumn(def__PagesTable.CreateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_PagesTable.AddColumn(def__PagesTable.UpdateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_PagesTable.AddColumn(def__PagesTable.UpdateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_PagesTable.AddColumn(def__PagesTable.CancelDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_PagesTable.AddColumn(def__PagesTable.CancelUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_PagesTable.AddColumn(def__PagesTable.BlockDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_PagesTable.AddColumn(def__PagesTable.BlockUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_PagesTable.AddColumn(def__PagesTable.NotesColumn, "text", 0, 0, 0, false, null, true, false, false, "", "", "");

            VALRITO.Data.__TableDefinition def__ControlsTable = Tables.__ControlsTable.GetControlsTableDef(_db.Schema);
            VALRITO.Data.Model.__TableModelBase t_ControlsTable;
            // Controls comes after Pages because its PageId column references Pages.PageId.
            t_ControlsTable = AddTable("", "", def__ControlsTable.TableName, def__ControlsTable.IdColumn, "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.IdColumn, "int", 0, 0, 0, true, null, true, true, false, "", "", "");
            // AddControl in __ControlsTable writes pageRow.Id into this column.
            t_ControlsTable.AddColumn("PageId", "int", 0, 0, 0, false, "NULL", true, false, false, "Pages", "PageId", "");
            t_ControlsTable.AddColumn(def__ControlsTable.CodeColumns, "varchar", 15, 0, 0, false, null, true, false, true, "", "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.NameColumn, "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.OrderColumn, "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            // Like pages, the parent column references the id column.
            t_ControlsTable.AddColumn("ParentControlId", "int", 0, 0, 0, false, "NULL", true, false, false, "Controls", "ControlId", "");
            // ControlType holds ControlsTypes member names; the longest is "Option", with 6
            // characters, well within the 15 declared here.
            t_ControlsTable.AddColumn("ControlType", "varchar", 15, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("Width", "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("Height", "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("ReadOnly", "bit", 0, 0, 0, false, null, true, false, false, "", "", "");
            // Colors are stored as 64-bit integers (bigint).
            t_ControlsTable.AddColumn("BackColor", "bigint", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("ForeColor", "bigint", 0, 0, 0, false, null, true, false, false, "", "", "");
            // Caption and DefaultValue allow 250 characters, against 50 for the name column.
            t_ControlsTable.AddColumn("Caption", "varchar", 250, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("Checked", "bit", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("DefaultValue", "varchar", 250, 0, 0, false, null, true, false, false, "", "", "");
            // ValueType is limited to 10 characters, and MinValue and MaxValue are int, so bounds
            // outside the 32-bit range cannot be stored.
            t_ControlsTable.AddColumn("ValueType", "varchar", 10, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("MinValue", "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("MaxValue", "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn("VisibilitySqlCondition", "text", 0, 0, 0, false, null, true, false, false, "", "", "");
            // VarId is a plain int with no reference arguments, unlike the other id columns in
            // this table.
            t_ControlsTable.AddColumn("VarId", "int", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.CreateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.CreateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_ControlsTable.AddColumn(def__ControlsTable.UpdateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.UpdateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_ControlsTable.AddColumn(def__ControlsTable.CancelDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.CancelUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_ControlsTable.AddColumn(def__ControlsTable.BlockDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_ControlsTable.AddColumn(def__ControlsTable.BlockUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_ControlsTable.AddColumn(def__ControlsTable.NotesColumn, "text", 0, 0, 0, false, null, true, false, false, "", "", "");

            VALRITO.Data.__TableDefinition def__DataSourcesTable = Tables.__DataSourcesTable.GetDataSourcesTableDef(_db.Schema);
            VALRITO.Data.Model.__TableModelBase t_DataSourcesTable;
            // DataSources gets no order column, matching its definition, which leaves the order
            // argument empty.
            t_DataSourcesTable = AddTable("", "", def__DataSourcesTable.TableName, def__DataSourcesTable.IdColumn, "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.IdColumn, "int", 0, 0, 0, true, null, true, true, false, "", "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.CodeColumns, "varchar", 15, 0, 0, false, null, true, false, true, "", "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.NameColumn, "varchar", 50, 0, 0, false, null, true, false, false, "", "", "");
            // ProviderType allows 80 characters and ConnectionString 250, so a longer connection
            // string does not fit the declared size.
            t_DataSourcesTable.AddColumn("ProviderType", "varchar", 80, 0, 0, false, null, true, false, false, "", "", "");
            t_DataSourcesTable.AddColumn("ConnectionString", "varchar", 250, 0, 0, false, null, true, false, false, "", "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.CreateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.CreateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.UpdateDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.UpdateUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.CancelDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.CancelUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.BlockDateColumn, "datetime", 0, 0, 0, false, null, true, false, false, "", "", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.BlockUserColumn, "int", 0, 0, 0, false, "NULL", true, false, false, "Users", "UserId", "");
            t_DataSourcesTable.AddColumn(def__DataSourcesTable.NotesColumn, "text", 0, 0, 0, false, null, true, false, false, "", "", "");


            // Always returns true once every table is declared.
            return true;
        }
//-CodeGen.NET.EndRegion
	}
}
//-CodeGen.NET.EndRegion

//+CodeGen.NET.EndRegion
