/*
 * Dialog for entering one item's mileage, height and length, either creating a new VclLineItemDO
 * or editing an existing one. The constructor that is called sets the mode, and both constructors
 * load captions from Config.LanguageMap over the designer's text. On OK the three fields are
 * checked, first for emptiness and then for being numeric. Only a fully valid entry is passed out
 * through AddVclData or UpdataVclData, after which the dialog returns DialogResult.OK.
 */
using System;
using System.Windows.Forms;

using PelroVia.Assist;
using PelroVia.Utils;

namespace NTS310_330.Road.LineFrm
{
    public partial class VclLineFrm : Form
    {
        //是否第一次弹出界面
        private bool isFirstFlag = true;
        /// <summary>
        /// Set by the constructor: true sends OK down the add path and AddVclData, false down the
        /// edit path and UpdataVclData.
        /// </summary>
        private bool isAddFlag = true;
        /// <summary>
        /// Set only by the edit constructor, and the edit path writes the edited fields back into
        /// this object.
        /// </summary>
        private VclLineItemDO updataVclDO;
        

        /// <summary>
        /// 添加接口
        /// </summary>
        /// <param name="isFirstFlagTemp">是否第一次添加，第一次添加端头信息</param>
        public VclLineFrm(bool isFirstFlagTemp)
        {
            InitializeComponent();
            //给控件赋值
            SetControlsText();
            //添加标识
            isAddFlag = true;
            //第一次添加提示
            isFirstFlag = isFirstFlagTemp;

            // For the first item the length is fixed at 0.000 and the box is disabled, so the
            // later length checks always see a non-empty numeric value.
            if (isFirstFlag)
            {
                LengthTextBox.Text="0.000";
                LengthTextBox.Enabled = false;//去掉编辑功能
            }
        }

        /// <summary>
        /// 修改接口
        /// </summary>
        /// <param name="vor"></param>
        public VclLineFrm(VclLineItemDO vor)
        {
            InitializeComponent();

            //给控件赋值
            SetControlsText();

            //修改标识
            isAddFlag = false;
            
            updataVclDO = vor;

            MileageTextBox.Text = vor.Mileage;
            LengthTextBox.Text = vor.Length;
            HeightTextBox.Text = vor.Height;

        }

        /// <summary>
        /// 设置控制文本
        /// </summary>
        private void SetControlsText()
        {
            // Replaces the designer's fixed captions with entries looked up by key, so it must run
            // after InitializeComponent has created the labels.
            this.Text = Config.LanguageMap.GetValue("VCL", "");

            MileLabel.Text = Config.LanguageMap.GetValue("Mileage", "");
            HeightLabel.Text = Config.LanguageMap.GetValue("Height", "");
            LengthLabel.Text = Config.LanguageMap.GetValue("Length", "");
        }

        /// <summary>
        /// 确定添加或修改资料
        /// <remarks>包括对数据做基本的判断</remarks>
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void OKBtn_Click(object sender, EventArgs e)
        {
            #region 此处判断
            // Both paths run the same six checks in the same order: mileage, height, length for
            // emptiness, then the same three for being numeric. The first failure shows its
            // message and returns, leaving the dialog open with DialogResult unset.
            if (isAddFlag)//如果为添加判断
            {
                VclLineItemDO addVcl = new VclLineItemDO();
                addVcl.Mileage = MileageTextBox.Text;
                addVcl.Height = HeightTextBox.Text;
                addVcl.Length = LengthTextBox.Text;

                if (StringUtil.IsStringEmpty(addVcl.Mileage))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("MileEmptyHint", ""));
                    return;
                }
                if (StringUtil.IsStringEmpty(addVcl.Height))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("HeightEmptyHint", ""));
                    return;
                }
                if (StringUtil.IsStringEmpty(addVcl.Length))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("LengthEmptyHint", ""));
                    return;
                }

                // The numeric checks run only once all three fields are non-empty. For example,
                // mileage "abc" with an empty height reports the height emptiness message first.
                if (!(StringUtil.IsStrNum(addVcl.Mileage)))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("MileNumHint", ""));
                    return;
                }
                if (!(StringUtil.IsStrNum(addVcl.Height)))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("HeightNumHint", ""));
                    return;
                }
                if (!(StringUtil.IsStrNum(addVcl.Length)))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("LengthNumHint", ""));
                    return;
                }


                // A new Uid is assigned only after every check passes, just before the item is
                // raised.
                addVcl.Uid = CommonUtil.GenerateDiffRandom();

                //调用接口
                AddVclData(addVcl);

            }
            else //如果为修改判断
            {
                // The fields are written into the held object before the checks, so if a check
                // fails and returns, that object already holds the rejected text.
                updataVclDO.Mileage = MileageTextBox.Text;
                updataVclDO.Height = HeightTextBox.Text;
                updataVclDO.Length = LengthTextBox.Text;

                if (StringUtil.IsStringEmpty(updataVclDO.Mileage))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("MileEmptyHint", ""));
                    return;
                }
                if (StringUtil.IsStringEmpty(updataVclDO.Height))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("HeightEmptyHint", ""));
                    return;
                }
                if (StringUtil.IsStringEmpty(updataVclDO.Length))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("LengthEmptyHint", ""));
                    return;
                }

                if (!(StringUtil.IsStrNum(updataVclDO.Mileage)))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("MileNumHint", ""));
                    return;
                }
                if (!(StringUtil.IsStrNum(updataVclDO.Height)))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("HeightNumHint", ""));
                    return;
                }
                if (!(StringUtil.IsStrNum(updataVclDO.Length)))
                {
                    MessageBox.Show(Config.LanguageMap.GetValue("LengthNumHint", ""));
                    return;
                }

                //调用接口
                UpdataVclData(updataVclDO);
            }
            #endregion

            // Reached only after an event has been raised; setting DialogResult on a modally shown
            // form closes it.
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// 取消按钮
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void CancelBtn_Click(object sender, EventArgs e)
        {
            // Gives the caller a Cancel result; Close then shuts the form.
            DialogResult = DialogResult.Cancel;
            //关闭
            Close();
        }
    }
}
