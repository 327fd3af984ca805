/*
 * Edits a road alignment on two tabs: a horizontal list of start, line, arc and spiral items, and
 * a vertical list of mileage, height and length items. Each list is kept twice, as a static list
 * of item objects and a static DataTable bound to its grid. Both copies persist across instances
 * of the form in the process, and every add, update and delete must change both by Uid. A grid
 * click stores the chosen table row for Update and Delete, and child dialogs send new or edited
 * items back through events. The OK buttons turn a list into text, one line per item, and raise
 * SendDataHandle; Clear replaces both copies and rebinds the grid.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;
using System.Windows.Forms;
using NTS310_330.Road.LineFrm;
using PelroVia.Assist;
using PelroVia.Utils;

namespace NTS310_330.Road
{
    public partial class LineEditFrm : Form
    {

        /// <summary>
        /// Shared by every instance of the form and matched to halDataTable rows by Uid. It is read
        /// only when the table is rebuilt, which happens on first use or after a clear.
        /// </summary>
        static List<HalLineItemDO> halLineData=new List<HalLineItemDO>();
        /// <summary>
        /// Null until the first form is built or after HalClearBtn_Click. Once it exists, later
        /// forms reuse it with its rows instead of rebuilding it from halLineData.
        /// </summary>
        static DataTable halDataTable = null;
        /// <summary>
        /// Backing delegate for SendDataHandle; both OK handlers invoke it directly with the text
        /// they build.
        /// </summary>
        private SendData2MainFrm_Road senderEvent;
        /// <summary>
        /// Explicit accessors store subscribers in senderEvent, so this class can invoke the
        /// delegate field itself.
        /// </summary>
        public event SendData2MainFrm_Road SendDataHandle
        {
            add
            {
                senderEvent += value;
            }
            remove
            {
                senderEvent -= value;
            }
        }

        /// <summary>
        /// The tables must be bound before any column exists. Sort modes and headers can only be
        /// set after the two DataSource assignments.
        /// </summary>
        public LineEditFrm()
        {
            InitializeComponent();
            SetControlsText();
            this.HAL_DataGridView.DataSource=InitHalDataTable();
            this.VclDataGridView.DataSource = InitVclDataTable();
            // With sorting off, the grid shows rows in table order, which is also the order
            // OK_Btn_Click writes them.
            for (int i = 0; i < this.HAL_DataGridView.Columns.Count; i++)
            {
                this.HAL_DataGridView.Columns[i].SortMode = DataGridViewColumnSortMode.NotSortable;
            }
            for (int i = 0; i < this.VclDataGridView.Columns.Count; i++)
            {
                this.VclDataGridView.Columns[i].SortMode = DataGridViewColumnSortMode.NotSortable;
            }
            // Headers start with the Start labels and change only when a row of another type is
            // clicked.
            ModifyDataGridViewFieldName(HorLineItemEnum.Start);
            ModifyDataGridViewFieldName();
            // Mono makes each grid's columns again from its table when the grid first shows.
            HAL_DataGridView.DataBindingComplete += (sender, e) => { if (e.ListChangedType == System.ComponentModel.ListChangedType.Reset) ModifyDataGridViewFieldName(HorLineItemEnum.Start); };
            VclDataGridView.DataBindingComplete += (sender, e) => { if (e.ListChangedType == System.ComponentModel.ListChangedType.Reset) ModifyDataGridViewFieldName(); };
        }

        /// <summary>
        /// Replaces the designer texts with values looked up by key in Config.LanguageMap. Both
        /// tabs share the Add, Update, Delete, OK, Cancel and Clear keys.
        /// </summary>
        private void SetControlsText()
        {
            Text = Config.LanguageMap.GetValue("EditLine", "");
            tabPage1.Text = Config.LanguageMap.GetValue("HAL", "");
            tabPage2.Text = Config.LanguageMap.GetValue("VCL", "");

            AddBtn.Text = Config.LanguageMap.GetValue("Add", "");
            UpdateBtn.Text = Config.LanguageMap.GetValue("Update", "");
            DelBtn.Text = Config.LanguageMap.GetValue("Delete", "");

            AddVclBtn.Text = Config.LanguageMap.GetValue("Add", "");
            UpdateVclBtn.Text = Config.LanguageMap.GetValue("Update", "");
            DeleteVclBtn.Text = Config.LanguageMap.GetValue("Delete", "");

            OK_Btn.Text = Config.LanguageMap.GetValue("OK_Btn", "");
            CancelBtn.Text = Config.LanguageMap.GetValue("Cancel_Btn", "");
            OKBtn.Text = Config.LanguageMap.GetValue("OK_Btn", "");
            CancelBtn1.Text = Config.LanguageMap.GetValue("Cancel_Btn", "");

            HalClearBtn.Text = Config.LanguageMap.GetValue("Clear_Btn", "");
            VclClearBtn.Text = Config.LanguageMap.GetValue("Clear_Btn", "");
        }

        /// <summary>
        /// data1 to data4 are generic slots whose meaning depends on the row's LineType (see
        /// Convert2DataRow). Both branches recompute isStartExist because that flag belongs to the
        /// instance while the data is static, so a new form must learn whether a Start item already
        /// exists.
        /// </summary>
        private DataTable InitHalDataTable()
        {
            if (halDataTable == null)
            {
                halDataTable = new DataTable("HorData");
                halDataTable.Columns.Add("LineTypeString");
                halDataTable.Columns.Add("data1");
                halDataTable.Columns.Add("data2");
                halDataTable.Columns.Add("data3");
                halDataTable.Columns.Add("data4");
                halDataTable.Columns.Add("Uid");
                // Holds the enum name as text, for example "Arc". The click handler and
                // Convert2HorLineDO parse it back.
                halDataTable.Columns.Add("LineType");
                foreach (HalLineItemDO item in halLineData)
                {
                    if (item.ItemFlag== HorLineItemEnum.Start)
                    {
                        isStartExist = true;
                    }
                    halDataTable.Rows.Add(Convert2DataRow(item,null));
                }
            }
            else
            {
                // The table is left over from an earlier form, so only the Start flag is rebuilt.
                // A row whose LineType reads "Start" sets it to true.
                foreach (DataRow row in halDataTable.Rows)
                {
                    if (HorLineItemEnum.Start.ToString().Equals(row["LineType"] as string))
                    {
                        isStartExist = true;
                    }
                }
            }
            return halDataTable;
        }
        /// <summary>
        /// Per-instance flag; it decides whether AddBtn_Click opens the item dialog in its
        /// first-item mode.
        /// </summary>
        private bool isStartExist=false;

        /// <summary>
        /// Reads the hidden LineType and Uid cells of the current row. It switches the headers to
        /// that type's labels and finds the matching table row by Uid rather than by grid index.
        /// </summary>
        private void HAL_dataGridView_MouseClick(object sender, MouseEventArgs e)
        {
            DataGridViewRow dgr = HAL_DataGridView.CurrentRow;
            if (dgr != null&& halDataTable.Rows.Count > 0)
            {
                DataGridViewCellCollection dgvc = dgr.Cells;
                string lineType = (string)dgvc["LineType"].Value;
                string uid = (string)dgvc["Uid"].Value;
                // The parse ignores case. For example, "Arc" gives HorLineItemEnum.Arc, so the
                // headers change to radius and length.
                ModifyDataGridViewFieldName((HorLineItemEnum)Enum.Parse(typeof(HorLineItemEnum), lineType, true));
                currentHorDataRow = halDataTable.Select("Uid='" + uid + "'")[0];
            }
        }


        /// <summary>
        /// The whole grid has one set of headers, so they fit only the type last chosen; rows of
        /// other types show their values under those labels. Each case hides Uid and LineType; an
        /// unknown type leaves the headers as they are.
        /// </summary>
        private void ModifyDataGridViewFieldName(HorLineItemEnum currentHorType)
        {
            switch (currentHorType)
            {
                case HorLineItemEnum.Arc:
                    this.HAL_DataGridView.Columns["LineTypeString"].HeaderCell.Value = Config.LanguageMap.GetValue("Type", "");
                    this.HAL_DataGridView.Columns["data1"].HeaderCell.Value = Config.LanguageMap.GetValue("ArcRad", "");
                    this.HAL_DataGridView.Columns["data2"].HeaderCell.Value = Config.LanguageMap.GetValue("ArcLength", "");
                    this.HAL_DataGridView.Columns["data3"].HeaderCell.Value = "";
                    this.HAL_DataGridView.Columns["data4"].HeaderCell.Value = "";
                    this.HAL_DataGridView.Columns["Uid"].Visible = false;
                    this.HAL_DataGridView.Columns["LineType"].Visible = false;
                    break;
                case HorLineItemEnum.BeeLine:
                    this.HAL_DataGridView.Columns["LineTypeString"].HeaderCell.Value = Config.LanguageMap.GetValue("Type", "");
                    this.HAL_DataGridView.Columns["data1"].HeaderCell.Value = Config.LanguageMap.GetValue("Length", "");
                    this.HAL_DataGridView.Columns["data2"].HeaderCell.Value = "";
                    this.HAL_DataGridView.Columns["data3"].HeaderCell.Value = "";
                    this.HAL_DataGridView.Columns["data4"].HeaderCell.Value = "";
                    this.HAL_DataGridView.Columns["Uid"].Visible = false;
                    this.HAL_DataGridView.Columns["LineType"].Visible = false;
                    break;
                case HorLineItemEnum.Spiral:
                    this.HAL_DataGridView.Columns["LineTypeString"].HeaderCell.Value = Config.LanguageMap.GetValue("Type", "");
                    this.HAL_DataGridView.Columns["data1"].HeaderCell.Value = Config.LanguageMap.GetValue("SpParam", "");
                    this.HAL_DataGridView.Columns["data2"].HeaderCell.Value = Config.LanguageMap.GetValue("SpStartRad", "");
                    this.HAL_DataGridView.Columns["data3"].HeaderCell.Value = Config.LanguageMap.GetValue("SpEndRad", "");
                    this.HAL_DataGridView.Columns["data4"].HeaderCell.Value = "";
                    this.HAL_DataGridView.Columns["Uid"].Visible = false;
                    this.HAL_DataGridView.Columns["LineType"].Visible = false;
                    break;
                case HorLineItemEnum.Start:
                    this.HAL_DataGridView.Columns["LineTypeString"].HeaderCell.Value = Config.LanguageMap.GetValue("Type", "");
                    this.HAL_DataGridView.Columns["data1"].HeaderCell.Value = Config.LanguageMap.GetValue("StartMile", "");
                    this.HAL_DataGridView.Columns["data2"].HeaderCell.Value = Config.LanguageMap.GetValue("N", "");
                    this.HAL_DataGridView.Columns["data3"].HeaderCell.Value = Config.LanguageMap.GetValue("E", "");
                    this.HAL_DataGridView.Columns["data4"].HeaderCell.Value = Config.LanguageMap.GetValue("Azimuth", "");
                    this.HAL_DataGridView.Columns["Uid"].Visible = false;
                    this.HAL_DataGridView.Columns["LineType"].Visible = false;
                    break; 
                default:
                    break;
            }
        }

        /// <summary>
        /// With no Start item, the dialog is built with true; otherwise it is built with false.
        /// Either way the new item comes back through AddHorDataEvent, which the dialog raises.
        /// </summary>
        private void AddBtn_Click(object sender, EventArgs e)
        {
            if (!isStartExist)
            {
                CurrentHorLineFrm currHorLineFrm = new CurrentHorLineFrm(true);
                currHorLineFrm.AddHalDataEvent += new AddHalDataSourceHandle(AddHorDataEvent);
                currHorLineFrm.ShowDialog();
                // The flag is set only on an OK result, so after a cancelled dialog the next Add
                // opens in the first-item mode again.
                if (currHorLineFrm.DialogResult==DialogResult.OK)
                {
                    isStartExist = true;
                }
            }
            else
            {
                CurrentHorLineFrm currHorLineFrm = new CurrentHorLineFrm(false);
                currHorLineFrm.AddHalDataEvent += new AddHalDataSourceHandle(AddHorDataEvent);
                currHorLineFrm.ShowDialog();
            }
       
        }

        /// <summary>
        /// Appends the item to both the list and the table, so list order and table order stay the
        /// same and the new item is written last.
        /// </summary>
        private void AddHorDataEvent(HalLineItemDO aHor)
        {
            halLineData.Add(aHor);
            halDataTable.Rows.Add(Convert2DataRow(aHor,null));
        }

        /// <summary>
        /// Set by a grid click and cleared by a delete or a clear; Update and Delete both act on
        /// this row.
        /// </summary>
        DataRow currentHorDataRow = null;
        /// <summary>
        /// Needs a selected row and a table that is not empty. It asks for confirmation and refuses
        /// Start rows with a hint, so the start item stays until a clear.
        /// </summary>
        private void DelBtn_Click(object sender, EventArgs e)
        {
            if (currentHorDataRow!=null&&halDataTable.Rows.Count>0)
            {
                if (MessageBox.Show(Config.LanguageMap.GetValue("DeleteHint", ""), Config.LanguageMap.GetValue("Hint", ""), MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    var lineType = currentHorDataRow["LineType"] as string;
                    if (!(HorLineItemEnum.Start.ToString().Equals(lineType)))
                    {
                        string uid = currentHorDataRow["Uid"] as string;
                        // The list item is removed first, found by Uid, and then the table row.
                        // The result of the list removal is not checked.
                        DeleteAHalItemFromList(uid);
                        halDataTable.Rows.Remove(currentHorDataRow);
                        // As after a clear, the removed row must not stay selected for Update or
                        // Delete.
                        currentHorDataRow = null;
                    }
                    else
                    {
                        MessageBox.Show(Config.LanguageMap.GetValue("StartDelHint", ""));
                    }
                 
                }
            }
            else
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ChooseItemHint", ""));
            }
         
        }

        /// <summary>
        /// Searches in order and removes the first item with that Uid. It returns true only when
        /// one was found and removed; an empty list gives false.
        /// </summary>
        private bool DeleteAHalItemFromList(string uid)
        {
            HalLineItemDO deletedItem=null;
            foreach (HalLineItemDO item in halLineData)
            {
                if (item.Uid.Equals(uid))
                {
                    deletedItem = item;
                    break;
                }
            }
          return  deletedItem != null && halLineData.Remove(deletedItem);
        }

        /// <summary>
        /// The item passed to the dialog is rebuilt from the selected table row, not taken from
        /// halLineData. With no selection nothing happens and no hint is shown, unlike Delete.
        /// </summary>
        private void UpdateBtn_Click(object sender, EventArgs e)
        {
            if (currentHorDataRow!=null)
            {
                CurrentHorLineFrm currHorLineFrm = new CurrentHorLineFrm(Convert2HorLineDO(currentHorDataRow));
                currHorLineFrm.UpdateHalDataEvent += new UpdateHalDataHandle(UpdateHalDataEvent);
                currHorLineFrm.ShowDialog();
            }
        }

        /// <summary>
        /// Changes the list first and then the selected row in place, so the row keeps its position
        /// in the table.
        /// </summary>
        private void UpdateHalDataEvent(HalLineItemDO updateHor)
        {
            if (currentHorDataRow != null)
            {
                UpdateAListHalData(updateHor);
                UpdateADataTableHalData(updateHor);
            }
            else
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ChooseItemHint", ""));
            }
       
        }

        /// <summary>
        /// Replaces the item at the same index. For example, a match at index 2 puts the new object
        /// at index 2, keeping the output order.
        /// </summary>
        private bool UpdateAListHalData(HalLineItemDO updateHor)
        {
            if (updateHor!=null)
            {
                string uid = updateHor.Uid;
                HalLineItemDO updateItem = null;
                foreach (HalLineItemDO item in halLineData)
                {
                    if (item.Uid.Equals(uid))
                    {
                        updateItem=item;
                        break;
                    }
                }
                if (updateItem!=null)
                {
                    int indexOf = halLineData.IndexOf(updateItem);
                    halLineData.RemoveAt(indexOf);
                    halLineData.Insert(indexOf, updateHor);
                }
            }
           return false;
        }

        /// <summary>
        /// Writes into the selected row, so the edited item is expected to be the one that row was
        /// made from.
        /// </summary>
        private void UpdateADataTableHalData(HalLineItemDO updateHor)
        {
            Convert2DataRow(updateHor,currentHorDataRow);
        }



     

        #region 水平定线方法集

        /// <summary>
        /// Given null, it makes a detached row from NewRow that the caller must add to the table.
        /// Given a row, it overwrites that row in place. Slots the type does not use are set to "",
        /// and an unknown type leaves the row unfilled.
        /// </summary>
        private DataRow Convert2DataRow(HalLineItemDO aHor, DataRow dr)
        {
            if (dr==null)
            {
                dr = halDataTable.NewRow();
            }
            switch (aHor.ItemFlag)
            {
                case HorLineItemEnum.Start:
                    dr["LineTypeString"] = Config.LanguageMap.GetValue("Start", "");
                    dr["data1"] = aHor.StartMileage;
                    dr["data2"] = aHor.StartN;
                    dr["data3"] = aHor.StartE;
                    dr["data4"] = aHor.Angle;
                    dr["Uid"] = aHor.Uid;
                    dr["LineType"] = HorLineItemEnum.Start.ToString();
                    break;
                case HorLineItemEnum.Arc:
                    dr["LineTypeString"] = Config.LanguageMap.GetValue("Arc", "");
                    dr["data1"] = aHor.ArcRadius;
                    dr["data2"] = aHor.ArcLength;
                    dr["data3"] = "";
                    dr["data4"] = "";
                    dr["Uid"] = aHor.Uid;
                    dr["LineType"] = HorLineItemEnum.Arc.ToString();
                    break;
                case HorLineItemEnum.BeeLine:
                    dr["LineTypeString"] = Config.LanguageMap.GetValue("Line", "");
                    dr["data1"] = aHor.LineLength;
                    dr["data2"] = "";
                    dr["data3"] = "";
                    dr["data4"] = "";
                    dr["Uid"] = aHor.Uid;
                    dr["LineType"] = HorLineItemEnum.BeeLine.ToString();
                    break;
                case HorLineItemEnum.Spiral:
                    dr["LineTypeString"] = Config.LanguageMap.GetValue("Spiral", "");
                    dr["data1"] = aHor.SpParam;
                    dr["data2"] = aHor.SpStartRadius;
                    dr["data3"] = aHor.SpEndRadius;
                    dr["data4"] = "";
                    dr["Uid"] = aHor.Uid;
                    dr["LineType"] = HorLineItemEnum.Spiral.ToString();
                    break;
                default:
                    break;
            }
            return dr;
        }


        /// <summary>
        /// The inverse of Convert2DataRow: it reads back only the slots the row's type uses.
        /// Columns added by name alone hold strings, and `as string` turns an empty (DBNull) cell
        /// into null.
        /// </summary>
        private    HalLineItemDO Convert2HorLineDO(DataRow dr)
        {
            HalLineItemDO hdo = new HalLineItemDO();
            string lineType = dr["LineType"] as string;
            // Parses the enum name that Convert2DataRow wrote into the LineType column.
            HorLineItemEnum aHorItemEnum=  (HorLineItemEnum)Enum.Parse(typeof(HorLineItemEnum), lineType,true) ;
            switch (aHorItemEnum)
            {
                case HorLineItemEnum.Arc:
                    hdo.ItemFlag = HorLineItemEnum.Arc;
                    hdo.ArcRadius = dr["data1"] as string;
                    hdo.ArcLength = dr["data2"] as string;
                    hdo.ItemFlag = HorLineItemEnum.Arc;
                    hdo.Uid = dr["Uid"] as string;
                    break;
                case HorLineItemEnum.BeeLine:
                    hdo.ItemFlag = HorLineItemEnum.BeeLine;
                    hdo.LineLength = dr["data1"] as string;
                    hdo.ItemFlag = HorLineItemEnum.BeeLine;
                    hdo.Uid = dr["Uid"] as string;
                    break;
                case HorLineItemEnum.Spiral:
                    hdo.ItemFlag = HorLineItemEnum.Spiral;
                    hdo.SpParam = dr["data1"] as string;
                    hdo.SpStartRadius = dr["data2"] as string;
                    hdo.SpEndRadius = dr["data3"] as string;
                    hdo.ItemFlag = HorLineItemEnum.Spiral;
                    hdo.Uid = dr["Uid"] as string;
                    break;
                case HorLineItemEnum.Start:
                    hdo.ItemFlag = HorLineItemEnum.Start;
                    hdo.StartMileage = dr["data1"] as string;
                    hdo.StartN = dr["data2"] as string;
                    hdo.StartE = dr["data3"] as string;
                    hdo.Angle = dr["data4"] as string;
                    hdo.ItemFlag = HorLineItemEnum.Start;
                    hdo.Uid = dr["Uid"] as string;
                    break;
            }
            return hdo;
        }

        #endregion




    
 
        private void OK_Btn_Click(object sender, EventArgs e)
        {
            string placeHolder = " ";
            StringBuilder sb = new StringBuilder();
            DataRowCollection drc = halDataTable.Rows;
            foreach (DataRow dr in drc)
            {
                HalLineItemDO aHal = Convert2HorLineDO(dr);
                switch (aHal.ItemFlag)
                {
                    case HorLineItemEnum.Arc:
                        sb.Append("arc" + placeHolder + aHal.ArcRadius + "," + aHal.ArcLength + "\n");
                        break;
                    case HorLineItemEnum.BeeLine:
                        sb.Append("line" + placeHolder + aHal.LineLength + "\n");
                        break;
                    case HorLineItemEnum.Spiral:
                        sb.Append("spiral" + placeHolder + aHal.SpParam + "," + aHal.SpStartRadius + "," + aHal.SpEndRadius + "\n");
                        break;
                    case HorLineItemEnum.Start:
                        //条中桩号 条中N 条中E 方位角
                        sb.Append("start" + placeHolder + aHal.StartMileage + "," + aHal.StartN + "," + aHal.StartE + "," + aHal.Angle + "\n");
                        break;
                }
            }
            // Every subscriber to SendDataHandle receives the whole horizontal text in one call.
            senderEvent(sb.ToString());
        }

        /// <summary>
        /// Closes without sending anything; the static data stays for the next instance.
        /// </summary>
        private void CancelBtn_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        #region 垂直定线相关方法

        /// <summary>
        /// Also shared by every instance. Adds append to both copies, updates keep positions and
        /// deletes remove by Uid, so list order stays the same as table order.
        /// </summary>
        static List<VclLineItemDO> vorList = new List<VclLineItemDO>();
        static DataTable vclDataTable = null;

        /// <summary>
        /// Columns "1" and "2" are display columns only; Convert2VclDataRow never fills them. Rows
        /// are loaded from vorList only when the table is first built or rebuilt after a clear.
        /// </summary>
        private DataTable InitVclDataTable()
        {
            if (vclDataTable==null)
            {
                vclDataTable=new DataTable("VclData");
                vclDataTable.Columns.Add("Mileage");
                vclDataTable.Columns.Add("Height");
                vclDataTable.Columns.Add("Length");
                vclDataTable.Columns.Add("Uid");
                vclDataTable.Columns.Add("1");
                vclDataTable.Columns.Add("2");
                foreach (VclLineItemDO item in vorList)
                {
                    vclDataTable.Rows.Add(Convert2VclDataRow(item,null));
                }
            }
            return vclDataTable;
        }

     
   
        /// <summary>
        /// Same Uid lookup as the horizontal grid. The headers do not change here because vertical
        /// rows all have the same layout.
        /// </summary>
        private void VclDataGridView_MouseClick(object sender, MouseEventArgs e)
        {
            DataGridViewRow dgr = VclDataGridView.CurrentRow;
            if (dgr!=null&&vclDataTable.Rows.Count>0)
            {
                DataGridViewCellCollection dgvc = dgr.Cells;
                string uid= (string)dgvc["Uid"].Value;
                currentVclDataRow = vclDataTable.Select("Uid='" + uid + "'")[0];
            }
        }

        /// <summary>
        /// Columns "1" and "2" get headers of blank spaces, and column "2" is set to width 80.
        /// </summary>
        private void ModifyDataGridViewFieldName()
        {
           VclDataGridView.Columns["Mileage"].HeaderCell.Value = Config.LanguageMap.GetValue("Mileage", "");
           VclDataGridView.Columns["Height"].HeaderCell.Value = Config.LanguageMap.GetValue("Height", "");
           VclDataGridView.Columns["Length"].HeaderCell.Value = Config.LanguageMap.GetValue("Length", "");
            VclDataGridView.Columns["Uid"].Visible = false;
            VclDataGridView.Columns["1"].HeaderCell.Value = "    ";
            VclDataGridView.Columns["2"].HeaderCell.Value = "    ";
            VclDataGridView.Columns["2"].Width = 80;
        }

        /// <summary>
        /// Unlike the horizontal tab, the mode is worked out from the list count on every click. It
        /// is true only while vorList is null or empty.
        /// </summary>
        private void AddVclBtn_Click(object sender, EventArgs e)
        {
            bool isInit = false;
            if (vorList == null || vorList.Count == 0)
            {
                isInit = true;
            }
            else
            {
                isInit = false;
            }
            VclLineFrm frm = new VclLineFrm(isInit);
            frm.AddVclData += new AddVclDataHandle(VclLineFrm_AddVclData);
            frm.ShowDialog();
        }

        /// <summary>
        /// Appends the item to both copies in the same order; this is what lets OKBtn_Click read
        /// the list alone.
        /// </summary>
        private void VclLineFrm_AddVclData(VclLineItemDO vorDO)
        {
            vorList.Add(vorDO);
            vclDataTable.Rows.Add(Convert2VclDataRow(vorDO,null));
        }

        /// <summary>
        /// Set by a vertical grid click and cleared after a delete or a clear.
        /// </summary>
        DataRow currentVclDataRow = null;
        /// <summary>
        /// Any row may be deleted, including the first one, because no type check exists here.
        /// </summary>
        private void DeleteVclBtn_Click(object sender, EventArgs e)
        {
            if (currentVclDataRow != null && vclDataTable.Rows.Count > 0)
            {
                if (MessageBox.Show(Config.LanguageMap.GetValue("DeleteHint", ""), Config.LanguageMap.GetValue("Hint", ""), MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    string uid = currentVclDataRow["Uid"] as string;
                    DeleteAVclItemFromList(uid);
                    vclDataTable.Rows.Remove(currentVclDataRow);
                    currentVclDataRow = null;
                }
            }
            else
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ChooseItemHint", ""));
            }
        }

        /// <summary>
        /// Finds the first item with the Uid and removes it. It returns false when there is no
        /// match or the list is empty.
        /// </summary>
        private bool DeleteAVclItemFromList(string uid)
        {
            VclLineItemDO deletedItem=null;
            foreach (var item in vorList)
            {
                if (item.Uid.Equals(uid))
                {
                    deletedItem = item;
                    break;
                }
            }
         return    deletedItem != null && vorList.Remove(deletedItem);
        }

        /// <summary>
        /// The dialog receives an item rebuilt from the selected row; the edit comes back through
        /// VclLineFrm_UpdataVclData.
        /// </summary>
        private void UpdateVclBtn_Click(object sender, EventArgs e)
        {
            if (currentVclDataRow!=null)
            {
                VclLineFrm vclLineFrm=new VclLineFrm(Convert2VclDO(currentVclDataRow));
                vclLineFrm.UpdataVclData += new UpdataVclDataHandle(VclLineFrm_UpdataVclData);
                vclLineFrm.ShowDialog();
            }

        }

        /// <summary>
        /// Updates the list first and then the selected row, keeping both at the same position.
        /// </summary>
        private void VclLineFrm_UpdataVclData(VclLineItemDO vorDO)
        {
            if (currentVclDataRow!=null)
            {
                UpdateAListVclData(vorDO);
                UpdateADataTableVclData(vorDO);
            }
            else
            {
                MessageBox.Show(Config.LanguageMap.GetValue("ChooseItemHint", ""));
            }
        }

        /// <summary>
        /// Replacing the item at its own index keeps it in the same place in the text that
        /// OKBtn_Click writes.
        /// </summary>
        private void UpdateAListVclData(VclLineItemDO vorDO)
        {
            if (vorDO!=null)
            {
                string uid = vorDO.Uid;
                VclLineItemDO updateItem = null;
                foreach (VclLineItemDO item in vorList)
                {
                    if (item.Uid.Equals(uid))
                    {
                        updateItem = item;
                        break;
                    }
                }
                if (updateItem != null)
                {
                    int indexOf = vorList.IndexOf(updateItem);
                    vorList.RemoveAt(indexOf);
                    vorList.Insert(indexOf, vorDO);
                }
            }
        }

        /// <summary>
        /// Overwrites the selected row's four data columns; columns "1" and "2" are left as they
        /// are.
        /// </summary>
        private void UpdateADataTableVclData(VclLineItemDO vorDO)
        {
            Convert2VclDataRow(vorDO,currentVclDataRow);
        }


        /// <summary>
        /// Reads only Mileage, Height, Length and Uid; the blank display columns play no part.
        /// </summary>
        private VclLineItemDO Convert2VclDO(DataRow dr)
        {
            VclLineItemDO aVclItemDO = new VclLineItemDO();
            aVclItemDO.Mileage = dr["Mileage"] as string;
            aVclItemDO.Height = dr["Height"] as string;
            aVclItemDO.Length = dr["Length"] as string;
            aVclItemDO.Uid = dr["Uid"] as string;
            return aVclItemDO;
        }

        /// <summary>
        /// Given null, it returns a detached row that the caller adds. Otherwise it edits the given
        /// row in place.
        /// </summary>
        private DataRow Convert2VclDataRow(VclLineItemDO vor, DataRow dr)
        {
            if (dr==null)
            {
                dr = vclDataTable.NewRow();
            }
            dr["Mileage"] = vor.Mileage;
            dr["Height"] = vor.Height;
            dr["Length"] = vor.Length;
            dr["Uid"] = vor.Uid;
            return dr;
        }
        #endregion

        /// <summary>
        /// Sends nothing when the list is empty. Otherwise it writes one line per item in list
        /// order, for example "100,50,20\n" for mileage 100, height 50 and length 20.
        /// </summary>
        private void OKBtn_Click(object sender, EventArgs e)
        {
            if (vorList==null||vorList.Count==0)
            {
                return;

            }
            StringBuilder sb = new StringBuilder(); ;
            foreach (VclLineItemDO aVClItem in vorList)
            {
                sb.Append(aVClItem.Mileage + "," + aVClItem.Height + "," + aVClItem.Length + "\n");
            }
            senderEvent(sb.ToString());
        }

        /// <summary>
        /// Closes without sending anything; the vertical data stays for the next instance.
        /// </summary>
        private void CancelBtn1_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        /// <summary>
        /// Nulling the table makes InitHalDataTable build a new, empty one from the empty list.
        /// Rebinding makes the grid create its columns again, so the headers are set back to the
        /// Start labels. The selection and the Start flag are reset so the next Add opens in the
        /// first-item mode.
        /// </summary>
        private void HalClearBtn_Click(object sender, EventArgs e)
        {
            halLineData = new List<HalLineItemDO>();
            halDataTable = null;         
            currentHorDataRow = null;
            isStartExist = false;
            HAL_DataGridView.DataSource=InitHalDataTable();
            ModifyDataGridViewFieldName(HorLineItemEnum.Start);
        }

        /// <summary>
        /// Same reset for the vertical tab. An empty list also makes the next AddVclBtn_Click pass
        /// true to the dialog.
        /// </summary>
        private void VclClearBtn_Click(object sender, EventArgs e)
        {
            vorList = new List<VclLineItemDO>();
            vclDataTable = null;
            currentVclDataRow = null;
            VclDataGridView.DataSource=InitVclDataTable();
            ModifyDataGridViewFieldName();
        }

 
    }

}
