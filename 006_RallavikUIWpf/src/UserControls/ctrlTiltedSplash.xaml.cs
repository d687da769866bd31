/*
 * Shows a text over a filled rectangle, with the text and the rectangle's brush exposed as
 * dependency properties. A text change made through SetValue, a binding or the CLR setter reaches
 * lblSplashText through the property-changed callback. The brush is copied to recSplashBackground
 * only in the CLR setter.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlTiltedSplash.xaml
    /// </summary>
    public partial class ctrlTiltedSplash : Rallavik.UI.Wpf.Base.ctrlBase
    {
        #region "Dependency Properties"
        /// <summary>
        /// The default text is "Text". The callback copies each non-null new value to the label.
        /// </summary>
        public static readonly DependencyProperty SplashTextProperty =
            DependencyProperty.Register("SplashText", typeof(string), typeof(ctrlTiltedSplash),
            new UIPropertyMetadata("Text", new PropertyChangedCallback(SplashTextPropertyCallback)));

        /// <summary>
        /// Color of the splash label
        /// </summary>
        public static readonly DependencyProperty SplashFillProperty =
            DependencyProperty.Register("SplashFill", typeof(Brush), typeof(ctrlTiltedSplash),
            new UIPropertyMetadata(Brushes.LightGray)); 
       
        public string SplashText
        {
            get
            {
                return (string)GetValue(SplashTextProperty);
            }
            set
            {
                SetValue(SplashTextProperty, value);
                // The callback has already done this when the value actually changed; this line
                // also covers a set with an unchanged value.
                lblSplashText.Text = value;
            }
        }

        /// <summary>
        /// A null new value leaves the label's previous text in place.
        /// </summary>
        private static void SplashTextPropertyCallback(DependencyObject sender, DependencyPropertyChangedEventArgs args)
        {
            ctrlTiltedSplash uctr = sender as ctrlTiltedSplash;
            if (uctr != null && args.NewValue != null)
            {
                uctr.lblSplashText.Text = args.NewValue.ToString();
            }
        }

        public Brush SplashFill
        {
            get
            {
                return (Brush)GetValue(SplashFillProperty);
            }
            set
            {
                SetValue(SplashFillProperty, value);

                recSplashBackground.Fill = value;   
            }
        }

        #endregion
        public ctrlTiltedSplash()
        {
            InitializeComponent();

            this.Translate();
        }

        private void Translate()
        {
            return;
        }



    }
}
