/*
 * Lets the user pick a county, then municipalities, then homes and sections from lists loaded from
 * the database, and writes the choice back into the OpenSelectHomeAndSectionEventArgs given to the
 * constructor. Each list's selection handler stores what was picked in a selected field and
 * reloads the list to its right, so data moves from county to municipality to home to section. The
 * event args object is shared state: its Homes_ID, PostalCode and Section_ID preselect the lists
 * on open, and its flags decide which columns show and which ids SaveSelections writes. Every list
 * starts with a synthetic item whose ID is "0", meaning all or none.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg.OpenView;

namespace Rallavik.UI.Wpf.Windows
{
  public partial class frmSelectHomeAndSection : Window
  {
    #region property
    /// <summary>
    /// Read on open for the flags and preselection, and written back by SaveSelections and the
    /// double-click handlers as the dialog's result.
    /// </summary>
    private OpenSelectHomeAndSectionEventArgs openEventArgs;
    /// <summary>
    /// Mirror what each list has selected: the plural lists hold every SelectedItems entry, the
    /// single fields the primary SelectedItem. The plural lists are created on first use, so they
    /// stay null until a selection reaches them.
    /// </summary>
    private DynamicModel selectedCounty;
    private List<DynamicModel> selectedHomes;
    private List<DynamicModel> selectedMunicipalities;
    private List<DynamicModel> selectedSections;
    private DynamicModel selectedSection;
    /// <summary>
    /// Current contents of the four lists, each starting with the ID "0" item; SaveSelections reads
    /// homes and municipality to expand that item into every real ID.
    /// </summary>
    private List<DynamicModel> counties;
    private List<DynamicModel> homes;
    private List<DynamicModel> municipality;
    private List<DynamicModel> sections;
    #endregion property
    #region constructor

    public frmSelectHomeAndSection()
    {

    }

    /// <summary>
    /// Order matters: InitializeComponent creates the controls that ToggleForm and Translate touch,
    /// and LoadCounties must fill counties before SelectCounty searches it. Selection modes switch
    /// to Multiple only after the initial preselection has set single items.
    /// </summary>
    public frmSelectHomeAndSection(OpenSelectHomeAndSectionEventArgs openEventArgs)
    {
      this.openEventArgs = openEventArgs;
      InitializeComponent();
      ToggleForm();
      Translate();
      LoadCounties();
      SelectCounty();
      if (openEventArgs.MultiSelect)
      {
        listMunicipalitys.SelectionMode = SelectionMode.Multiple;
        listHomes.SelectionMode = SelectionMode.Multiple;
      }
      if (openEventArgs.MultiSelectSection)
      {
        listSections.SelectionMode = SelectionMode.Multiple;
      }
    }

    #endregion constructor

    #region eventhandler

    #region county
    /// <summary>
    /// Fills the county list from the Fylke table; with IncludeHome only counties that have a
    /// Customer of ActorType -14 at one of their postal codes are kept. The "[ALLA]" item goes in
    /// at index 0 so SelectCounty can fall back to it.
    /// </summary>
    private void LoadCounties()
    {
      counties = new List<DynamicModel>();

      string strSQLCommand = "";
      if (openEventArgs.IncludeHome)
      {
        strSQLCommand = "SELECT * FROM Fylke WHERE Fylkenr IN (SELECT Fylke From Customer JOIN Postadresseregister ON Customer.PostalCode = Postadresseregister.Postnr WHERE ActorType = -14) ORDER BY Fylkenavn";
      }
      else
      {
        strSQLCommand = "SELECT * FROM Fylke ORDER BY Fylkenavn";
      }

      foreach (System.Data.DataRow r in DatabaseFactory.ExecuteDataSet(strSQLCommand).Tables[0].Rows)
      {
        DynamicModel temp = new DynamicModel();
        temp.ID = r["Fylkenr"].ToString();
        temp.DiplayedMember = r["Fylkenavn"].ToString();
        counties.Add(temp);
      }
      counties.Insert(0, CreateSelectAllItem());
      listCounties.ItemsSource = counties;
    }
    /// <summary>
    /// Picks the county to preselect: the Fylke of the first home in Homes_ID, else the Fylke of
    /// PostalCode, else "0". Example: a PostalCode whose Fylke is 3 selects the row with ID "3"; if
    /// no row matches, index 0, the "[ALLA]" item, is selected.
    /// </summary>
    private void SelectCounty()
    {
      string fylke = "0";
      if (openEventArgs.Homes_ID.Count > 0)
      {
        System.Data.DataSet dsCounty = DatabaseFactory.ExecuteDataSet("SELECT Fylke From Customer JOIN Postadresseregister ON Customer.PostalCode = Postadresseregister.Postnr WHERE ActorID = " + openEventArgs.Homes_ID[0].ToString());
        if (dsCounty.Tables.Count > 0 && dsCounty.Tables[0].Rows.Count > 0)
        {
          fylke = dsCounty.Tables[0].Rows[0][0].ToString();
        }
      }
      else if (openEventArgs.PostalCode != "")
      {
        List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("@PostalCode", (object)openEventArgs.PostalCode ?? DBNull.Value) };
        System.Data.DataSet dsCounty = DatabaseFactory.ExecuteDataSet("SELECT Fylke FROM Postadresseregister WHERE Postnr = @PostalCode", null, parameters);
        if (dsCounty.Tables.Count > 0 && dsCounty.Tables[0].Rows.Count > 0)
        {
          fylke = dsCounty.Tables[0].Rows[0][0].ToString();
        }
      }

      // IDs are compared as strings, so the Fylke text must equal the Fylkenr text exactly.
      foreach (DynamicModel c in counties)
      {
        if (c.ID == fylke)
        {
          selectedCounty = c;
          listCounties.SelectedItem = c;
          return;
        }
      }
      listCounties.SelectedIndex = 0;
    }
    /// <summary>
    /// Drops the home and section data, then reloads municipalities for the new county;
    /// selectedCounty must be set first because LoadMunicipality filters on its ID.
    /// </summary>
    private void listCounties_SelectionChanged(object sender, SelectionChangedEventArgs e)
    {
      homes = null;
      sections = null;
      ListBox lboxCounty = sender as ListBox;
      if (lboxCounty.SelectedItem is DynamicModel)
      {
        selectedCounty = (DynamicModel)lboxCounty.SelectedItem;
        LoadMunicipality();
        // The preselected municipality follows the same source order as SelectCounty: first home,
        // then PostalCode, then "0" for the "[ALLA]" item.
        string kommunekode = "0";
        if (openEventArgs.Homes_ID.Count > 0)
        {
          System.Data.DataSet dsMunicipality = DatabaseFactory.ExecuteDataSet("SELECT Kommunekode From Customer JOIN Postadresseregister ON Customer.PostalCode = Postadresseregister.Postnr WHERE ActorID = " + openEventArgs.Homes_ID[0].ToString());
          if (dsMunicipality.Tables.Count > 0 && dsMunicipality.Tables[0].Rows.Count > 0)
          {
            kommunekode = dsMunicipality.Tables[0].Rows[0][0].ToString();
          }
        }
        else if (openEventArgs.PostalCode != "")
        {
          List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("@PostalCode", (object)openEventArgs.PostalCode ?? DBNull.Value) };
          System.Data.DataSet dsKommune = DatabaseFactory.ExecuteDataSet("SELECT Kommunekode FROM Postadresseregister WHERE Postnr = @PostalCode", null, parameters);
          if (dsKommune.Tables.Count > 0 && dsKommune.Tables[0].Rows.Count > 0)
          {
            kommunekode = dsKommune.Tables[0].Rows[0][0].ToString();
          }
        }

        SelectMunicipality(kommunekode);
      }
    }
    #endregion county

    #region municipality
    /// <summary>
    /// Loads the municipalities of the selected county, or of all counties when its ID is "0"; with
    /// IncludeHome only municipalities that hold an ActorType -14 Customer are returned. DISTINCT
    /// collapses the many postal-code rows per municipality, and ParentID keeps the Fylke.
    /// </summary>
    private void LoadMunicipality()
    {
      municipality = new List<DynamicModel>();

      string strSQLCommand = "";
      List<SqlParameter> parameters = new List<SqlParameter>();
      if (openEventArgs.IncludeHome)
      {
        if (selectedCounty.ID == "0")
        {//select all
          strSQLCommand = "SELECT DISTINCT Kommunekode, Kommunenavn, Fylke FROM Customer JOIN Postadresseregister ON Customer.PostalCode = Postadresseregister.Postnr WHERE ActorType = -14 ORDER BY Kommunenavn";
        }
        else
        {//select fra
          strSQLCommand = "SELECT DISTINCT Kommunekode, Kommunenavn, Fylke FROM Customer JOIN Postadresseregister ON Customer.PostalCode = Postadresseregister.Postnr WHERE ActorType = -14 AND Fylke = @County ORDER BY Kommunenavn";
          parameters.Add(new SqlParameter("@County", selectedCounty.ID));
        }
      }
      else
      {
        if (selectedCounty.ID == "0")
        {//select all
          strSQLCommand = "SELECT DISTINCT Kommunekode, Kommunenavn, Fylke FROM Postadresseregister ORDER BY Kommunenavn";
        }
        else
        {//select fra
          strSQLCommand = "SELECT DISTINCT Kommunekode, Kommunenavn, Fylke FROM Postadresseregister WHERE Fylke = @County ORDER BY Kommunenavn";
          parameters.Add(new SqlParameter("@County", selectedCounty.ID));
        }
      }
      foreach (System.Data.DataRow r in DatabaseFactory.ExecuteDataSet(strSQLCommand, null, parameters).Tables[0].Rows)
      {
        DynamicModel temp = new DynamicModel();
        temp.ID = r["Kommunekode"].ToString();
        temp.DiplayedMember = r["Kommunenavn"].ToString();
        temp.ParentID = r["Fylke"].ToString();
        municipality.Add(temp);
      }
      municipality.Insert(0, CreateSelectAllItem());
      listMunicipalitys.ItemsSource = municipality;
    }
    /// <summary>
    /// Replaces selectedMunicipalities with the single match for municipalityID and selects it;
    /// with no match, index 0 ("[ALLA]") is selected and the list keeps its old contents.
    /// </summary>
    private void SelectMunicipality(string municipalityID)
    {
      if (selectedMunicipalities == null)
      {
        selectedMunicipalities = new List<DynamicModel>();
      }

      foreach (DynamicModel c in municipality)
      {
        if (c.ID == municipalityID)
        {
          selectedMunicipalities.Clear();
          selectedMunicipalities.Add(c);
          listMunicipalitys.SelectedItem = c;
          return;
        }
      }
      listMunicipalitys.SelectedIndex = 0;
    }
    /// <summary>
    /// Copies every selected item, so in Multiple mode selectedMunicipalities can hold several
    /// entries, the "0" item among them. Homes reload only when the home column is in use.
    /// </summary>
    private void listMunicipality_SelectionChanged(object sender, SelectionChangedEventArgs e)
    {
      homes = null;
      sections = null;
      ListBox lBoxMunicipality = sender as ListBox;
      if (lBoxMunicipality.SelectedItem is DynamicModel)
      {
        selectedMunicipalities.Clear();
        foreach (DynamicModel temp in lBoxMunicipality.SelectedItems)
        {
          selectedMunicipalities.Add(temp);
        }
      }
      if (openEventArgs.IncludeHome)
      {
        LoadHomes();
        SelectHome();
      }
    }
    #endregion municipality

    #region homes
    private void LoadHomes()
    {
      homes = new List<DynamicModel>();

      System.Text.StringBuilder strSQLCommand = new System.Text.StringBuilder();
      List<SqlParameter> parameters = new List<SqlParameter>();
      strSQLCommand.Append("SELECT DISTINCT( MainActor.ActorID ), \n");
      strSQLCommand.Append("               MainActor.CompanyName, \n");
      strSQLCommand.Append("               Postadresseregister.Kommunekode \n");
      strSQLCommand.Append("FROM   MainActor \n");
      strSQLCommand.Append("       LEFT JOIN Address \n");
      strSQLCommand.Append("         ON MainActor.ActorID = Address.Actor_ID \n");
      strSQLCommand.Append("       LEFT JOIN Postadresseregister \n");
      strSQLCommand.Append("         ON Address.PostalCode = Postadresseregister.Postnr \n");
      strSQLCommand.Append("WHERE  ( MainActor.ActorType = -14 AND Active = 1  ) ");
      if (selectedCounty.ID != "0")
      {
        strSQLCommand.Append("AND  Fylke = @County \n");
        parameters.Add(new SqlParameter("@County", selectedCounty.ID));
      }
      if (selectedMunicipalities.Count > 1)
      {
        strSQLCommand.Append("AND  KommuneKode IN ('0' ");
        int index = 0;
        foreach (DynamicModel temp in selectedMunicipalities)
        {
          string parameterName = "@Municipality" + index++;
          strSQLCommand.Append(", " + parameterName + " ");
          parameters.Add(new SqlParameter(parameterName, temp.ID));
        }
        strSQLCommand.Append(") \n");
      }
      else if (selectedMunicipalities.Count == 1 && selectedMunicipalities[0].ID != "0")
      {
        strSQLCommand.Append("AND  KommuneKode = @Municipality \n");
        parameters.Add(new SqlParameter("@Municipality", selectedMunicipalities[0].ID));
      }
      strSQLCommand.Append("ORDER BY MainActor.CompanyName \n");
      foreach (System.Data.DataRow r in DatabaseFactory.ExecuteDataSet(strSQLCommand.ToString(), null, parameters).Tables[0].Rows)
      {
        DynamicModel temp = new DynamicModel();
        temp.ID = r["ActorID"].ToString();
        temp.DiplayedMember = r["CompanyName"].ToString();
        temp.ParentID = r["Kommunekode"].ToString();

        homes.Add(temp);
      }
      // Both possible leading items carry ID "0"; the text is "[INGET]" when sections are shown
      // and "[ALLA]" otherwise.
      if (openEventArgs.IncludeSection)
      {
        homes.Insert(0, CreateSelectAllItem("[INGET]"));
      }
      else
      {
        homes.Insert(0, CreateSelectAllItem());
      }
      listHomes.ItemsSource = homes;
    }
    /// <summary>
    /// Selects the home matching the first Homes_ID entry, or the ID "0" item when Homes_ID is
    /// empty; FirstOrDefault yields null when nothing matches, leaving no home selected. Every ID
    /// goes through int.Parse, so home IDs must be numeric.
    /// </summary>
    private void SelectHome()
    {
      if (openEventArgs.Homes_ID.Count > 0)
      {
        listHomes.SelectedItem = homes.Where(h => { return int.Parse(h.ID) == openEventArgs.Homes_ID[0]; }).FirstOrDefault();
      }
      else
      {
        listHomes.SelectedItem = homes.Where(h => { return int.Parse(h.ID) == 0; }).FirstOrDefault();
      }
    }
    /// <summary>
    /// Ignored unless homes are shown. A real selection is copied into selectedHomes, resets
    /// selectedSection and reloads and preselects sections for all selected homes; an empty
    /// selection empties the section list.
    /// </summary>
    private void listHoms_SelectionChanged(object sender, SelectionChangedEventArgs e)
    {
      if (openEventArgs.IncludeHome)
      {
        if (selectedHomes == null)
        {
          selectedHomes = new List<DynamicModel>();
        }
        ListBox lboxHomes = sender as ListBox;
        if (lboxHomes.SelectedItem is DynamicModel)
        {
          selectedHomes.Clear();
          foreach (DynamicModel temp in lboxHomes.SelectedItems)
          {
            selectedHomes.Add(temp);
          }

          selectedSection = null;
          LoadSections();
          SelectSection();
        }
        else
        {
          listSections.ItemsSource = null;
        }
      }
    }
    #endregion homes

    #region sections
    private void LoadSections()
    {
      List<SqlParameter> parameters = new List<SqlParameter>();
      string strSQLCommand = "SELECT MainActor.ActorID, MainActor.CompanyName, SectionActor.Home_ID FROM MainActor INNER JOIN ";
      strSQLCommand += "SectionActor ON MainActor.ActorID = SectionActor.ActorID WHERE ActorType=3 AND MainActor.Active=1 AND Home_ID IN (0";
      int index = 0;
      foreach (DynamicModel temp in selectedHomes)
      {
        string parameterName = "@Home" + index++;
        strSQLCommand += ", " + parameterName;
        parameters.Add(new SqlParameter(parameterName, temp.ID));
      }

      strSQLCommand += ")";

      System.Data.DataSet dsSection = DatabaseFactory.ExecuteDataSet(strSQLCommand, null, parameters);
      sections = new List<DynamicModel>();
      foreach (System.Data.DataRow r in dsSection.Tables[0].Rows)
      {
        DynamicModel temp = new DynamicModel();
        temp.DiplayedMember = r["CompanyName"].ToString();
        temp.ID = r["ActorID"].ToString();
        temp.ParentID = r["Home_ID"].ToString();
        sections.Add(temp);
      }
      sections.Insert(0, CreateSelectAllItem("[INGET]"));
      listSections.ItemsSource = sections;
    }
    /// <summary>
    /// Preselects only when Section_ID is positive, comparing its text with each ID; with no match
    /// the selection is cleared.
    /// </summary>
    private void SelectSection()
    {
      if (openEventArgs.Section_ID > 0)
      {
        listSections.SelectedItem = sections.Where(s => { return s.ID == openEventArgs.Section_ID.ToString(); }).FirstOrDefault();
      }
    }
    /// <summary>
    /// selectedSection follows the primary item and selectedSections all selected items; both keep
    /// their old values when the selection becomes empty.
    /// </summary>
    private void listSections_SelectionChanged(object sender, SelectionChangedEventArgs e)
    {
      var lboxSection = sender as ListBox;
      if(lboxSection.SelectedItem is DynamicModel){
        selectedSection = (DynamicModel)lboxSection.SelectedItem;
      }


      if (selectedSections == null)
      {
        selectedSections = new List<DynamicModel>();
      }
      if (lboxSection.SelectedItem is DynamicModel)
      {
        selectedSections.Clear();
        foreach (DynamicModel temp in lboxSection.SelectedItems)
        {
          selectedSections.Add(temp);
        }
      }
    }
    #endregion sections

    #region button
    private void btnCancel_Click(object sender, RoutedEventArgs e)
    {
      Close();
    }
    /// <summary>
    /// Saves first, then sets AddressSelected; Cancel closes without doing either.
    /// </summary>
    private void btnOk_Click(object sender, RoutedEventArgs e)
    {
      SaveSelections();
      openEventArgs.AddressSelected = true;
      Close();
    }
    /// <summary>
    /// Writes the result for the widest column shown. With sections, the home, section and sections
    /// ids are replaced, becoming null or 0 when nothing was picked. With homes only, or
    /// municipalities only, a selected "0" item expands to every real ID of the loaded list; for
    /// example "[ALLA]" plus home 12 yields each home ID except "0" once.
    /// </summary>
    private void SaveSelections()
    {
      if (openEventArgs.IncludeSection)
      {
        openEventArgs.Homes_ID = selectedHomes != null ? selectedHomes.Select(h => int.Parse(h.ID)).ToList() : null;
        openEventArgs.Section_ID = selectedSection != null ?  int.Parse(selectedSection.ID) : 0;
        openEventArgs.Sections_ID = selectedSections != null ? selectedSections.Select(s => int.Parse(s.ID)).ToList() : null;
      }
      else if (openEventArgs.IncludeHome)
      {
        bool includeAll = false;
        openEventArgs.Homes_ID.Clear();
        if (selectedHomes != null)
        {
          foreach (DynamicModel home in selectedHomes)
          {
            if (home.ID == "0")
            {
              includeAll = true;
            }
            openEventArgs.Homes_ID.Add(int.Parse(home.ID));
          }
        }
        if (includeAll)
        {
          openEventArgs.Homes_ID.Clear();
          foreach (DynamicModel home in homes)
          {
            if (home.ID != "0")
            {
              openEventArgs.Homes_ID.Add(int.Parse(home.ID));
            }
          }
        }
      }
      else
      {
        bool includeAll = false;
        openEventArgs.Municipalities_ID.Clear();
        foreach (DynamicModel temp in selectedMunicipalities)
        {
          if (temp.ID == "0")
          {
            includeAll = true;
          }
          openEventArgs.Municipalities_ID.Add(int.Parse(temp.ID));
        }

        if (includeAll)
        {
          openEventArgs.Municipalities_ID.Clear();
          foreach (DynamicModel temp in municipality)
          {
            if (temp.ID != "0")
            {
              openEventArgs.Municipalities_ID.Add(int.Parse(temp.ID));
            }
          }
        }
      }
    }
    /// <summary>
    /// Double-clicking a section ends the dialog with that one section. Its home comes from
    /// ParentID, the Home_ID read by LoadSections; the leading "[INGET]" item has no ParentID, so
    /// the selected home's ID is used, and 0 stays 0. Example: "[INGET]" under home 9 gives
    /// Homes_ID [9] and Section_ID 0.
    /// </summary>
    private void listSections_MouseDoubleClick(object sender, MouseButtonEventArgs e)
    {
      DynamicModel s = (sender as ListBox).SelectedItem as DynamicModel;
      if (s != null)
      {
        openEventArgs.Homes_ID = new List<int>();
        int parentId = 0;
        if (s.ParentID != null)
        {
          parentId = int.Parse(s.ParentID);
        }
        else
        {
          int id = int.Parse((listHomes.SelectedItem as DynamicModel).ID);
          if (id != 0)
          {
            parentId = id;
          } 
        }

        openEventArgs.Homes_ID.Add(parentId);
        openEventArgs.Section_ID = int.Parse(s.ID);
        openEventArgs.Sections_ID = new List<int> { openEventArgs.Section_ID };
        openEventArgs.AddressSelected = true;
      }
      Close();
    }
    #endregion button
    #endregion eventhandler

    #region helpmethod
    /// <summary>
    /// Makes the synthetic first item of a list; ID "0" is what the loaders and SaveSelections test
    /// for all or none, and ParentID stays null.
    /// </summary>
    private DynamicModel CreateSelectAllItem(string disp = "[ALLA]")
    {
      DynamicModel temp = new DynamicModel();
      temp.DiplayedMember = disp;
      temp.ID = "0";
      return temp;
    }
    /// <summary>
    /// Sets label, button and title text from the resource strings.
    /// </summary>
    private void Translate()
    {
      lblCounty.Content = Rallavik.UI.Wpf.Properties.Resources.frmSelectHomeAndSection_lblCounty;
      lblHome.Content = Rallavik.UI.Wpf.Properties.Resources.frmSelectHomeAndSection_lblHome;
      lblMunicipality.Content = Rallavik.UI.Wpf.Properties.Resources.frmSelectHomeAndSection_lblLocal;
      lblSection.Content = Rallavik.UI.Wpf.Properties.Resources.frmSelectHomeAndSection_lblSection;
      btnCancel.Content = Rallavik.UI.Wpf.Properties.Resources.frmSelectHomeAndSection_btnCancel;
      btnOk.Content = Rallavik.UI.Wpf.Properties.Resources.frmSelectHomeAndSection_btnOk;
      Title = Rallavik.UI.Wpf.Properties.Resources.frmSelectHomeAndSection_Title;
    }
    /// <summary>
    /// Hides the columns the caller did not ask for and shrinks the window to match. Without homes
    /// the sections go too, and the second block's width of 340 overrides the 510 set by the first.
    /// </summary>
    private void ToggleForm()
    {
      if (!openEventArgs.IncludeSection)
      {
        lblSection.Visibility = Visibility.Collapsed;
        listSections.Visibility = Visibility.Collapsed;
        this.Width = 510;
        column4.Width = new GridLength(0);

        Grid.SetColumnSpan(btnOk, 3);
        Grid.SetColumnSpan(btnCancel, 3);
      }
      if (!openEventArgs.IncludeHome)
      {
        lblSection.Visibility = Visibility.Collapsed;
        listSections.Visibility = Visibility.Collapsed;
        lblHome.Visibility = Visibility.Collapsed;
        listHomes.Visibility = Visibility.Collapsed;
        column4.Width = new GridLength(0);
        column3.Width = new GridLength(0);

        Width = 340;
        Grid.SetColumnSpan(btnOk, 2);
        Grid.SetColumnSpan(btnCancel, 2);
      }
    }
    /// <summary>
    /// Double-click acts as OK only when municipalities are the last column shown.
    /// </summary>
    private void listMunicipalitys_MouseDoubleClick(object sender, MouseButtonEventArgs e)
    {
      if (!openEventArgs.IncludeSection && !openEventArgs.IncludeHome)
      {
        SaveSelections();
        Close();
      }
    }
    /// <summary>
    /// Skips double-clicks outside an item. With sections shown, the dialog closes with just the
    /// clicked home and Section_ID 0; when homes are the last column, the normal save runs.
    /// </summary>
    private void listHomes_MouseDoubleClick(object sender, MouseButtonEventArgs e)
    {
      if (GetElementFromPoint(listHomes, e.GetPosition(listHomes)) == null)
        return;
      if (openEventArgs.IncludeSection)
      {
        var home = (sender as ListBox).SelectedItem as DynamicModel;
        if (home != null)
        {
          openEventArgs.Homes_ID = new List<int>();
          openEventArgs.Homes_ID.Add(int.Parse(home.ID));
          openEventArgs.Section_ID = 0;
        }

        Close();
      }
      else if (openEventArgs.IncludeHome)
      {
        SaveSelections();
        Close();
      }
    }
    /// <summary>
    /// Walks up the visual tree from the hit element until ItemFromContainer maps a container to
    /// its item; for anything else it returns DependencyProperty.UnsetValue. Reaching the ListBox
    /// itself, as on a click in empty space, returns null.
    /// </summary>
    private object GetElementFromPoint(ListBox box, Point point)
    {
      UIElement element = (UIElement)box.InputHitTest(point);
      while (element != null)
      {
        if (element == box)
          return null;
        object item = box.ItemContainerGenerator.ItemFromContainer(element);
        if (!item.Equals(DependencyProperty.UnsetValue))
          return item;
        element = (UIElement)System.Windows.Media.VisualTreeHelper.GetParent(element);
      }
      return null;
    }
    #endregion helpmethod
  }
}
