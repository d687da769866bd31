using System.ComponentModel;
using Infragistics.UltraChart.Shared;
using Infragistics.UltraChart.Resources;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Resources.Appearance
{
    /// <summary>
    /// Contains color and data appearance properties for a column-line chart. 
    /// </summary>
    public class ColumnLineChartAppearance : ChartTypeAppearance
    {


        private ColumnChartAppearance columnAppearance;
        private LineChartAppearance lineAppearance;
        private DataAppearance dataAppearanceColumn;
        private DataAppearance dataAppearanceLine;


        /// <summary>
        /// Initializes a new instance of the <see cref="Infragistics.UltraChart.Resources.Appearance.ColumnLineChartAppearance"/> class. 
        /// </summary>
        public ColumnLineChartAppearance() : this(null) { }

        /// <summary>
        /// Initializes a new instance of the <see cref="Infragistics.UltraChart.Resources.Appearance.ColumnLineChartAppearance"/> class. 
        /// </summary>
        public ColumnLineChartAppearance(IChartComponent component) : base(component) 
        {
            // The column part of a column-line chart starts with SeriesSpacing of 0, unlike a
            // standalone column chart. The saved flag is restored afterwards so a caller that had
            // already suppressed updates keeps that state.
            columnAppearance = new ColumnChartAppearance(component);
            bool noUpdate = columnAppearance.GetNoUpdate();
            // Updates are suppressed while the spacing is set so that building the object does not
            // push a redraw through the component.
            columnAppearance.SetNoUpdate(true);
            columnAppearance.SeriesSpacing = 0;
            columnAppearance.SetNoUpdate(noUpdate);
            lineAppearance = new LineChartAppearance(component);
            dataAppearanceColumn = new DataAppearance(component);
            dataAppearanceLine = new DataAppearance(component);
        }


        /// <summary>
        /// Returns a LineChartAppearance object that can be used to customize the line series data.
        /// </summary>
        [LocalizedDescription("Win_SR_17")]
        [NotifyParentProperty(true)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        [LocalizedCategory("Win_SR_1")]
        [global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
        public LineChartAppearance Line
        {
            get
            {
                return this.lineAppearance;
            }
            set
            {
                // A null value is replaced with a fresh default, so the getter never returns null
                // after a set.
                if (value == null)
                    value = new LineChartAppearance(this.component);
                this.lineAppearance = value;
                // An assigned object may have been built for another chart or with no component,
                // so it is rebound to this chart before the redraw.
                this.lineAppearance.SetComponent(this.component);

                // Any replacement of the line settings triggers a full update of the chart.
                this.UpdateAll(false, true);
            }
        }


        /// <summary>
        /// Need to declare so the properties grid knows not to serialize this.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeLine()
        {
            // The designer saves the line settings only when the nested object reports a change of
            // its own.
            return this.lineAppearance.ShouldSerialize();
        }


        /// <summary>
        /// Resets all of the property values.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void ResetLine()
        {
            // Resets each line setting in place instead of replacing the object, so references to
            // the current Line object stay valid.
            this.lineAppearance.ResetDrawStyle();
            this.lineAppearance.ResetEndStyle();
            this.lineAppearance.ResetMidPointAnchors();
            this.lineAppearance.ResetNullHandling();
            this.lineAppearance.ResetStartStyle();
            this.lineAppearance.ResetThickness();
        }


        /// <summary>
        /// Returns a ColumnChartAppearance object that can be used to customize the column series data.
        /// </summary>
        [LocalizedDescription("Web_SR_21")]
        [NotifyParentProperty(true)]
        [LocalizedCategory("Win_SR_1")]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
        public ColumnChartAppearance Column
        {
            get
            {
                return this.columnAppearance;
            }
            set
            {
                // A null value yields a new column appearance with SeriesSpacing forced to 0,
                // matching the constructor; passing a plain new ColumnChartAppearance instead
                // would not get that default.
                if (value == null)
                {
                    this.columnAppearance = new ColumnChartAppearance(this.component);
                    // The current suppression flag is kept and restored so that only the spacing
                    // assignment is silent.
                    bool noUpdate = this.columnAppearance.GetNoUpdate();
                    columnAppearance.SetNoUpdate(true);
                    columnAppearance.SeriesSpacing = 0;
                    columnAppearance.SetNoUpdate(noUpdate);
                }
                else
                {
                    this.columnAppearance = value;
                    this.columnAppearance.SetComponent(this.component);
                }

                this.UpdateAll(false, true);
            }
        }


        /// <summary>
        /// Need to declare so the properties grid knows not to serialize this.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeColumn()
        {
            return this.columnAppearance.ShouldSerialize();
        }


        /// <summary>
        /// Resets all of the properties.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void ResetColumn()
        {
            // Resetting works on the existing object; ResetSeriesSpacing returns the spacing to
            // the column chart's own default, which may differ from the 0 set at construction.
            this.columnAppearance.ResetColumnSpacing();
            this.columnAppearance.ResetNullHandling();
            this.columnAppearance.ResetSeriesSpacing();
        }


        /// <summary>
        /// Returns a DataAppearance object that can be used to specify how column data points are displayed.
        /// </summary>
        [LocalizedDescription("Win_SR_13")]
        [NotifyParentProperty(true)]
        [LocalizedCategory("Win_SR_1")]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
        public DataAppearance ColumnData
        {
            get
            {
                return this.dataAppearanceColumn;
            }
            set
            {
                if (value == null)
                    value = new DataAppearance(this.component);
                this.dataAppearanceColumn = value;
                this.dataAppearanceColumn.SetComponent(this.component);
                // The new data appearance is marked dirty so that it counts as changed even when
                // it holds only default values.
                this.dataAppearanceColumn.SetDirty(true);
                this.UpdateAll(false, true);
            }
        }


        /// <summary>
        /// Needs to be declared so the properties grid knows not to serialize this.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeColumnData()
        {
            return this.dataAppearanceColumn.ShouldSerialize();
        }


        /// <summary>
        /// Resets back to default value.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void ResetColumnData()
        {
            // Assigning null goes through the setter, which builds a new default object, rebinds
            // it and redraws the chart.
            this.ColumnData = null;
        }


        /// <summary>
        /// Returns a DataAppearance object that can be used to specify how line data points are displayed.
        /// </summary>
        [LocalizedDescription("Win_SR_13")]
        [NotifyParentProperty(true)]
        [LocalizedCategory("Win_SR_1")]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
        public DataAppearance LineData
        {
            get
            {
                return this.dataAppearanceLine;
            }
            set
            {
                if (value == null)
                    value = new DataAppearance(this.component);
                this.dataAppearanceLine = value;
                this.dataAppearanceLine.SetComponent(this.component);
                this.dataAppearanceLine.SetDirty(true);
                this.UpdateAll(false, true);
            }
        }


        /// <summary>
        /// Needed to be declared so the properties grid know not to serialize this.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeLineData()
        {
            return this.dataAppearanceLine.ShouldSerialize();
        }


        /// <summary>
        /// Resets back to default value.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void ResetLineData()
        {
            // Like ResetColumnData, this replaces the object through the setter rather than
            // clearing its fields.
            this.LineData = null;
        }


        /// <summary>
        /// Sets the IChartComponent of this instance for the chart.
        /// </summary>
        public override void SetComponent(IChartComponent component)
        {
            // The base class stores the component first; each nested appearance is then rebound so
            // that all parts point to the same chart.
            base.SetComponent(component);

            // The null checks guard against a base constructor calling this override before the
            // fields are assigned.
            if (this.Column != null)
                this.Column.SetComponent(component);

            if (this.ColumnData != null)
                this.ColumnData.SetComponent(component);

            if (this.Line != null)
                this.Line.SetComponent(component);

            if (this.LineData != null)
                this.LineData.SetComponent(component);
        }


        /// <summary>
        /// Determines whether this instance has any of its properties set.
        /// </summary>
        public override bool ShouldSerialize()
        {
            // The whole appearance is saved if any one of its four parts reports a change.
            return this.columnAppearance.ShouldSerialize() ||
                this.lineAppearance.ShouldSerialize() ||
                this.dataAppearanceColumn.ShouldSerialize() ||
                this.dataAppearanceLine.ShouldSerialize();
        }




    }
}
