/*
 * Checks the rules behind the jobs by calling the Sdf tables straight on the shared UI thread,
 * without clicking. It covers the SQL filter built from the group tree, the numbering and walking
 * of pages within a form, the names of control types and the layout drawn from a page. Each test
 * builds its own rows with fresh codes, reusing JobTests' insert helpers, so rows left by other
 * tests do not change the results.
 */
using System.Data;
using System.Linq;
using DevExpress.XtraEditors;
using DevExpress.XtraLayout;
using FenraNex;
using VALRITO.Data;
using Xunit;
using static SymeNexW.Tests.Ui;

namespace SymeNexW.Tests
{
    /// <summary>The rules the jobs rest on: the group tree filter, the order of pages, the control types and what draws them.</summary>
    public class RuleTests
    {
        /// <summary>
        /// Inserts a group under parent (null makes it a root through DBNull) and returns its new
        /// Id, so a tree can be built in one line.
        /// </summary>
        private static int NewGroup(object parent) =>
            Sdf.GroupsTable.InsertNewRow(new[] { "GroupCode", "GroupName", "ParentGroupId" }, new[] { NewCode("G"), "Grupo", parent ?? System.DBNull.Value }).Id;

        [Fact]
        public void GroupFilterTakesTheGroupAndAllItsDescendants()
        {
            Run(() =>
            {
                // top has child and sibling, child has grandChild; other is a separate root that
                // must stay out of top's filter.
                int top = NewGroup(null), child = NewGroup(top), grandChild = NewGroup(child), sibling = NewGroup(top), other = NewGroup(null);
                // With true, the filter is "F.GroupId=n" terms joined by " OR ", e.g. top 10 and
                // child 11 give "F.GroupId=10 OR F.GroupId=11 ..."; each term is split off and its
                // prefix cut to get the ids.
                var ids = Sdf.GroupsTable.GetGroupFilter("F.GroupId", top, true).Split(new[] { " OR " }, System.StringSplitOptions.None)
                             .Select(p => int.Parse(p.Substring("F.GroupId=".Length)));
                // Both sides are sorted, so the order of the terms does not matter.
                Assert.Equal(new[] { top, child, grandChild, sibling }.OrderBy(i => i), ids.OrderBy(i => i));
                Assert.Equal("F.GroupId=" + top, Sdf.GroupsTable.GetGroupFilter("F.GroupId", top, false));
                // Group 0 yields an empty filter.
                Assert.Equal("", Sdf.GroupsTable.GetGroupFilter("F.GroupId", 0, true));

                string inChild = NewCode("F"), inOther = NewCode("F");
                Sdf.DataFormsTable.InsertNewRow(new[] { "FormCode", "GroupId" }, new object[] { inChild, grandChild });
                Sdf.DataFormsTable.InsertNewRow(new[] { "FormCode", "GroupId" }, new object[] { inOther, other });
                // "Codigo" is the column under which the forms query returns the form code;
                // listing child must include grandChild's form and leave out other's.
                var listed = AppDb.GetDataTable(Sdf.GetFormsQuery(child)).Rows.Cast<DataRow>().Select(r => r["Codigo"].ToString()).ToList();
                Assert.Contains(inChild, listed);
                Assert.DoesNotContain(inOther, listed);
            });
        }

        [Fact]
        public void PagesFollowTheirOrderWithinTheirForm()
        {
            Run(() =>
            {
                var form = JobTests.NewForm();
                // Orders go in out of sequence, and a page of another form is added that must not
                // be counted.
                var p5 = JobTests.NewPage(form, 5); var p3 = JobTests.NewPage(form, 3); var p9 = JobTests.NewPage(form, 9);
                JobTests.NewPage(JobTests.NewForm(), 1);
                // SetOrder renumbers only this form's pages, keeping their relative order: 3
                // becomes 1, 5 becomes 2, 9 becomes 3, as the last assert checks.
                Sdf.PagesTable.SetOrder("FormId=" + form.Id);
                Assert.Equal(3, Sdf.PagesTable.GetFormPagesCount(form));
                Assert.Equal(p3.Id, Sdf.PagesTable.GetFirstPage(form).Id);
                Assert.Equal(p5.Id, Sdf.PagesTable.GetNextPage(form, p3).Id);
                Assert.Equal(p9.Id, Sdf.PagesTable.GetLastPage(form).Id);
                // The last page has no next page.
                Assert.Null(Sdf.PagesTable.GetNextPage(form, p9));
                Assert.Equal(new[] { 1, 2, 3 }, new[] { p3, p5, p9 }.Select(p => Sdf.PagesTable.GetRow(p.Id).GetOrder));
            });
        }

        [Fact]
        public void EachStoredControlTypeDrawsItsControl()
        {
            Run(() =>
            {
                var page = JobTests.NewPage(JobTests.NewForm(), 1);
                // One control of every enum value, all on the same page.
                foreach (var t in System.Enum.GetValues(typeof(ControlsTypes)).Cast<ControlsTypes>()) JobTests.NewControl(page, t);
                // The stored name of every type must parse back to the same value.
                Assert.All(System.Enum.GetNames(typeof(ControlsTypes)), n => Assert.Equal(n, Sdf.ControlsTable.GetControlType(n).ToString()));

                using (var lc = new LayoutControl())
                {
                    // ShowPageLayout draws the page into the given layout and must report success.
                    Assert.True(Sdf.PagesMaster.ShowPageLayout(page, lc));
                    var drawn = JobTests.Items(lc.Root);
                    var controls = drawn.OfType<LayoutControlItem>().Select(i => i.Control).ToList();
                    Assert.Equal(2, drawn.OfType<LayoutControlGroup>().Count());
                    Assert.Single(controls.OfType<RadioGroup>());
                    Assert.Single(controls.OfType<ComboBoxEdit>());
                    Assert.Single(controls.OfType<CheckButton>());
                    Assert.Single(controls.OfType<CheckEdit>());
                    Assert.Equal(8, drawn.Length);
                }
            });
        }
    }
}
