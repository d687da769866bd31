using System;
using Infragistics.UltraChart.Core.Layers;
using System.Drawing.Design;
using Infragistics.UltraChart.Resources.Serializers;
using Infragistics.UltraChart.Resources;
using System.ComponentModel;
using Infragistics.UltraChart.Shared.Serializers;
using Infragistics.UltraChart.Data.Series;


namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// Collection and manages the collection of ChartLayers, ChartAreas and ChartLegends 
	/// for use by the CompositeChart.
	/// </summary>
	[TypeConverter(typeof(ExpandableObjectConverter))]
	public class CompositeChartAppearance : ChartTypeAppearance
	{
		private SeriesCollection	_Series = null;
		private ChartLayerCollection	_ChartLayers = null;
		private ChartAreaCollection	_ChartAreas = null;
		private CompositeLegendCollection _Legends = null;


		/// <summary>
		/// Initializes a new instance of the <see cref="CompositeChartAppearance"/> class.
		/// </summary>
		public CompositeChartAppearance() : this(null) { }

		/// <summary>
		/// Initializes a new instance of the <see cref="CompositeChartAppearance"/> class.
		/// </summary>
        public CompositeChartAppearance(IChartComponent chartComponent) : base(chartComponent) 
		{ 
			// All four collections are created at once and bound to the same component, so the
			// getters never return null.
			this._Series = new SeriesCollection(chartComponent);
			this._ChartLayers = new ChartLayerCollection(chartComponent);
			this._ChartAreas = new ChartAreaCollection(chartComponent);
			this._Legends = new CompositeLegendCollection(chartComponent);
		}

        /// <summary>
        /// Returns a the SeriesCollection object
        /// </summary>
        [LocalizedDescription("SR_20053_4")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Editor("Infragistics.UltraChart.Resources.Editor.SeriesCollectionEditor, Pelvalio.Win.UltraChart.v7.1.Design, Version=7.1.20071.40, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof(UITypeEditor))]
        [global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
        public SeriesCollection Series
        {
            get { return _Series; }
        }

      

        /// <summary>
        /// Need add this to cause the Serializeation Visibility attribute to work
        /// </summary>
        /// <returns></returns>
        [EditorBrowsable(EditorBrowsableState.Never)]
        protected bool ShouldSerializeSeries()
        {
            // The series is saved only when it holds at least one series; an empty collection
            // leaves nothing in the designer output.
            return (this.Series.Count > 0);
        }

        /// <summary>
        /// Need add this to cause the Reset Visibility attribute to work
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public void ResetSeries()
        {
            // Clearing keeps the same collection instance, which the property exposes without a
            // setter.
            this.Series.Clear();
        }

        ///<summary>
        ///Sets the component, for both this appearance and all child containers.
        ///</summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override void SetComponent(IChartComponent component)
        {
            // The base stores the component; each collection is then rebound so that its items
            // follow the same chart.
            base.SetComponent(component);
            this.Series.SetComponent(component);
            this.ChartLayers.SetComponent(component);
            this.ChartAreas.SetComponent(component);
            this.Legends.SetComponent(component);
        }

		/// <summary>
		/// Returns the collection of ChartLayer objects in use by the CompositeChart.
		/// </summary>
		[LocalizedDescription("SR_20053_6")]
		[Editor("Infragistics.UltraChart.Resources.Editor.ChartLayerCollectionEditor, Pelvalio.Win.UltraChart.v7.1.Design, Version=7.1.20071.40, Culture=neutral, PublicKeyToken=7dd5c3163f2cd0cb", typeof(UITypeEditor))]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
		public ChartLayerCollection ChartLayers { get { return this._ChartLayers; } }

		/// <summary>
		/// Need add this to cause the Serializeation Visibility attribute to work
		/// </summary>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeChartLayers()
		{
			// Layers are saved only when at least one exists.
			return (this.ChartLayers.Count > 0);
		}

		/// <summary>
		/// Need add this to cause the Reset Visibility attribute to work
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void ResetChartLayers()
		{
			// Removes all layers from the existing collection without replacing it.
			this.ChartLayers.Clear();
		}



		/// <summary>
		/// Returns the collection of ChartArea objects in use by the CompositeChart.
		/// </summary>
		[LocalizedDescription("SR_20053_7")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
		public ChartAreaCollection ChartAreas { get { return this._ChartAreas; } }

		/// <summary>
		/// Need add this to cause the Serializeation Visibility attribute to work
		/// </summary>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeChartAreas()
		{
			// Areas are saved only when at least one exists.
			return (this.ChartAreas.Count > 0);
		}

		/// <summary>
		/// Need add this to cause the Reset Visibility attribute to work
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void ResetChartAreas()
		{
			// Removes all areas from the existing collection without replacing it.
			this.ChartAreas.Clear();
		}



		/// <summary>
		/// Returns the collection of ChartLegend objects in use by the CompositeChart.
		/// </summary>
		[LocalizedDescription("SR_20053_8")]
		[global::System.Web.UI.PersistenceMode(global::System.Web.UI.PersistenceMode.InnerProperty)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public CompositeLegendCollection Legends { get { return this._Legends; } }

		/// <summary>
		/// Need add this to cause the Serializeation Visibility attribute to work
		/// </summary>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		protected bool ShouldSerializeLegends()
		{
			// Legends are saved only when at least one exists.
			return (this.Legends.Count > 0);
		}

		/// <summary>
		/// Need add this to cause the Reset Visibility attribute to work
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public void ResetLegends()
		{
			// Removes all legends from the existing collection without replacing it.
			this.Legends.Clear();
		}

		/// <summary>
		/// Determines whether this instance has any of its properties set.
		/// </summary>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public override bool ShouldSerialize()
		{

			// The appearance needs saving as soon as any collection is non-empty; the order of the
			// checks does not change the result.
			if (this.ShouldSerializeChartAreas())
				return true;

			if (this.ShouldSerializeChartLayers())
				return true;

			if (this.ShouldSerializeLegends())
				return true;

            if (this.ShouldSerializeSeries())
                return true;

			// Reached only when all four collections are empty.
			return false;

		}
	}
}
