/*
 * Holds the settings of one report header or footer section: three positional elements, background
 * color and image, top and bottom border lines, font, foreground color, format provider, margins,
 * height limits and vertical alignment. Each setter ignores a value equal to the current one, and
 * otherwise stores it and raises the matching Changed event. The elements and borders are created
 * lazily on first read, and an IsXDefined check reports whether that has happened without creating
 * anything. The colors, image, font, borders and elements are hidden from XmlSerializer and paired
 * with hidden Xml-prefixed properties that convert to and from serializable wrappers and yield
 * null when nothing was set. The type also describes itself to property grids, wrapping every
 * reflected property in an EndUserPropertyDescriptor.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Security.Permissions;
using System.Xml;
using System.Xml.Serialization;
using Xceed.Grid.Reporting.Design;
using Xceed.Utils.XmlSerialization;

namespace Xceed.Grid.Reporting
{
	/// <summary>
	/// Implements ICustomTypeDescriptor only to route property lookups through
	/// EndUserPropertyDescriptor wrappers; every other descriptor member defers to standard
	/// reflection.
	/// </summary>
	public class HeaderFooter : ICustomTypeDescriptor
	{
		[ TypeConverter( "Xceed.Grid.Design.BlankExpandableObjectConverter,Xceed.Grid.Design,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6" ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Content ) ]
		[ Description( "The left element of the header or footer section." ) ]
		[ Category( "Appearance" ) ]
		[ XmlIgnore() ]
		[ EndUserBrowsable( false ) ]
		public HeaderFooterElement LeftElement
		{
			// Creates an empty element on first read, so any read, including one by a property
			// grid, makes IsLeftElementDefined true from then on.
			get
			{
				if( m_left == null )
					m_left = new HeaderFooterElement();

				return m_left;
			}
		}

		[ Browsable( false ) ]		
		public bool IsLeftElementDefined
		{
			get
			{
				// Checks the field rather than LeftElement, since reading that property would
				// create the element as a side effect.
				return ( m_left != null );
			}
		}

		/// <summary>
		/// Returns the side to the undefined state; the next read of LeftElement creates a fresh,
		/// empty element.
		/// </summary>
		public void ResetLeftElement()
		{
			m_left = null;
		}
		
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "LeftElement" ) ]
		public HeaderFooterElement XmlLeftElement
		{
			get
			{
				// Returns null for an undefined element so XmlSerializer writes no LeftElement
				// node; going through LeftElement first would create and write an empty one.
				if ( ! this.IsLeftElementDefined )
					return null;

				return this.LeftElement;
			}
			set
			{
				// Stores deserialized content directly; a null value leaves the element undefined.
				m_left = value;
			}
		}
		

		[ TypeConverter( "Xceed.Grid.Design.BlankExpandableObjectConverter,Xceed.Grid.Design,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6" ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Content ) ]
		[ Description( "The center element of the header or footer section." ) ]
		[ Category( "Appearance" ) ]
		[ XmlIgnore() ]
		[ EndUserBrowsable( false ) ]
		public HeaderFooterElement CenterElement
		{
			get
			{
				// Same lazy creation as LeftElement: reading makes IsCenterElementDefined true.
				if( m_center == null )
					m_center = new HeaderFooterElement();

				return m_center;
			}
		}

		[ Browsable( false ) ]
		public bool IsCenterElementDefined
		{
			get
			{
				return ( m_center != null );
			}
		}

		public void ResetCenterElement()
		{
			m_center = null;
		}
		
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "CenterElement" ) ]
		public HeaderFooterElement XmlCenterElement
		{
			get
			{
				// Null for an undefined center element keeps it out of the XML.
				if ( ! this.IsCenterElementDefined )
					return null;

				return this.CenterElement;
			}
			set
			{
				m_center = value;
			}
		}
		

		[ TypeConverter( "Xceed.Grid.Design.BlankExpandableObjectConverter,Xceed.Grid.Design,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6" ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Content ) ]
		[ Description( "The right element of the header or footer section." ) ]
		[ Category( "Appearance" ) ]
		[ XmlIgnore() ]
		[ EndUserBrowsable( false ) ]
		public HeaderFooterElement RightElement
		{
			get
			{
				// Same lazy creation as LeftElement: reading makes IsRightElementDefined true.
				if( m_right == null )
					m_right = new HeaderFooterElement();

				return m_right;
			}
		}

		[ Browsable( false ) ]
		public bool IsRightElementDefined
		{
			get
			{
				return ( m_right != null );
			}
		}

		public void ResetRightElement()
		{
			m_right = null;
		}
		
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "RightElement" ) ]
		public HeaderFooterElement XmlRightElement
		{
			get
			{
				// Null for an undefined right element keeps it out of the XML.
				if ( ! this.IsRightElementDefined )
					return null;

				return this.RightElement;
			}
			set
			{
				m_right = value;
			}
		}

		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ EndUserDisplayName( "Background Color" ) ]
		[ Description( "The background color of the header or footer section." ) ]
		[ XmlIgnore() ]
		public Color BackColor
		{
			get
			{
				return m_backColor;
			}
			set
			{
				// Equal values return early, so BackColorChanged is raised only on a real change.
				if( m_backColor == value )
					return;

				m_backColor = value;
				this.OnBackColorChanged( EventArgs.Empty );
			}
		}

		public void ResetBackColor()
		{
			// Writes the field directly, so no BackColorChanged event is raised on reset.
			m_backColor = Color.Empty;
		}

		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]		
		public bool ShouldSerializeBackColor()
		{
			// Color.Empty marks an unset color; any other value is persisted by the designer.
			return ( m_backColor != Color.Empty );
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the BackColor property is changed" ) ]
		public event EventHandler BackColorChanged;

		protected virtual void OnBackColorChanged( EventArgs e )
		{
			if( BackColorChanged != null )
				BackColorChanged( this, e );
		}
		
		[ Browsable( false ) ]
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "BackColor" ) ]
		public XmlColor XmlBackColor
		{
			get
			{
				// Always yields a wrapper, even for Color.Empty; whether the element is written is
				// decided by ShouldSerializeXmlBackColor, which XmlSerializer finds through its
				// ShouldSerialize name pattern.
				return new XmlColor( this.BackColor );
			}
			set
			{
				this.BackColor = value.ToColor();
			}
		}

		[ Browsable( false ) ]
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public bool ShouldSerializeXmlBackColor()
		{
			// Delegates so the designer and XmlSerializer agree on when the color counts as set.
			return this.ShouldSerializeBackColor();
		}

		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ EndUserDisplayName( "Background Image" ) ]
		[ Description( "The background image of the header or footer section." ) ]
		[ XmlIgnore() ]
		[ DefaultValue( null ) ]
		public Image BackgroundImage
		{
			get
			{
				return m_backgroundImage;
			}
			set
			{
				// Compares references, so assigning a different Image instance with identical
				// pixels still counts as a change and raises the event.
				if( m_backgroundImage == value )
					return;

				m_backgroundImage = value;
				this.OnBackgroundImageChanged( EventArgs.Empty );
			}
		}

		public void ResetBackgroundImage()
		{
			// Like ResetBackColor, clears the field without raising BackgroundImageChanged.
			m_backgroundImage = null;
		}

		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]		
		public bool ShouldSerializeBackgroundImage()
		{
			return ( m_backgroundImage != null );
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the BackgroundImage property is changed" ) ]
		public event EventHandler BackgroundImageChanged;

		protected virtual void OnBackgroundImageChanged( EventArgs e )
		{
			if( BackgroundImageChanged != null )
				BackgroundImageChanged( this, e );
		}
		
		[ Browsable( false ) ]
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "BackgroundImage", IsNullable=true ) ]
		public XmlImage XmlBackgroundImage
		{
			get
			{
				// Returns null when no image is set; the setter maps null back to no image, so the
				// round trip keeps the unset state.
				if( this.BackgroundImage != null )
					return new XmlImage( this.BackgroundImage );

				return null;
			}
			set
			{
				this.BackgroundImage = ( value == null ) ? null : value.ToImage();
			}
		}

		[ Browsable( false ) ]
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public bool ShouldSerializeXmlBackgroundImage()
		{
			// Keeps the XML image element out of the output whenever the image field is null.
			return this.ShouldSerializeBackgroundImage();
		}

		/// <summary>
		/// Not marked XmlIgnore, so XmlSerializer writes this enum directly; the DefaultValue here
		/// matches the MiddleCenter field initializer, which lets the designer skip an unchanged
		/// value.
		/// </summary>
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ EndUserDisplayName( "Background Image Alignment" ) ]
		[ Description( "The alignment of the header or footer section's background image." ) ]
		[ DefaultValue( typeof( ContentAlignment ), "MiddleCenter" ) ]
		public ContentAlignment BackgroundImageAlignment
		{
			get
			{
				return m_backgroundImageAlignment;
			}
			set
			{
				if( m_backgroundImageAlignment == value )
					return;

				m_backgroundImageAlignment = value;
				this.OnBackgroundImageAlignmentChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the BackgroundImageAlignment property is changed" ) ]
		public event EventHandler BackgroundImageAlignmentChanged;

		protected virtual void OnBackgroundImageAlignmentChanged( EventArgs e )
		{
			if( BackgroundImageAlignmentChanged != null )
				BackgroundImageAlignmentChanged( this, e );
		}
		
		/// <summary>
		/// Serialized directly like BackgroundImageAlignment; the Stretch default matches the field
		/// initializer.
		/// </summary>
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ EndUserDisplayName( "Background Image Style" ) ]
		[ Description( "The style of the header or footer section's background image." ) ]
		[ DefaultValue( typeof( ImageStyle ), "Stretch" ) ]
		public ImageStyle BackgroundImageStyle
		{
			get
			{
				return m_backgroundImageStyle;
			}
			set
			{
				if( m_backgroundImageStyle == value )
					return;

				m_backgroundImageStyle = value;
				this.OnBackgroundImageStyleChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the BackgroundImageStyle property is changed" ) ]
		public event EventHandler BackgroundImageStyleChanged;

		protected virtual void OnBackgroundImageStyleChanged( EventArgs e )
		{
			if( BackgroundImageStyleChanged != null )
				BackgroundImageStyleChanged( this, e );
		}

		[ TypeConverter( typeof( ReportLineConverter ) ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Content ) ]
		[ Description( "The report style of the header or footer's top border." ) ]
		[ Category( "Appearance" ) ]
		[ EndUserDisplayName( "Line Above" ) ]
		[ XmlIgnore() ]
		public ReportLine TopBorder
		{
			get
			{
				// The assignment expression both stores and returns the new line, giving the same
				// lazy creation as BottomBorder.
				if( m_topBorder == null )
					return m_topBorder = new ReportLine();

				return m_topBorder;
			}
		}

		[ Browsable( false ) ]
		public bool IsTopBorderDefined
		{
			get
			{
				return ( m_topBorder != null );
			}
		}

		public void ResetTopBorder()
		{
			m_topBorder = null;
		}
		
		/// <summary>
		/// True only for a border that exists and has at least one of dash style, fore color or
		/// thickness defined; a border created by a mere read of TopBorder but never configured is
		/// not written.
		/// </summary>
		bool ShouldSerializeTopBorder()
		{
			if( ! this.IsTopBorderDefined )
				return false;

			ReportLine topBorder = this.TopBorder;

			return topBorder.IsDashStyleDefined 
				|| topBorder.IsForeColorDefined 
				|| topBorder.IsThicknessDefined;
		}

		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "TopBorder" ) ]
		public ReportLine XmlTopBorder
		{
			get
			{
				// Returns null for a border with nothing defined, so XmlSerializer omits the
				// element.
				if( ! this.ShouldSerializeTopBorder() )
					return null;

				return this.TopBorder;
			}
			set
			{
				// A null value goes through ResetTopBorder, leaving the border undefined until its
				// next read.
				if( value == null )
				{
					this.ResetTopBorder();
				}
				else
				{
					m_topBorder = value;
				}
			}
		}

		[ TypeConverter( typeof( ReportLineConverter ) ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Content ) ]
		[ Description( "The report style of the header or footer's bottom border." ) ]
		[ Category( "Appearance" ) ]
		[ EndUserDisplayName( "Line Below" ) ]
		[ XmlIgnore() ]
		public ReportLine BottomBorder
		{
			get
			{
				// Lazily created like TopBorder; a read alone makes IsBottomBorderDefined true.
				if( m_bottomBorder == null )
					m_bottomBorder = new ReportLine();

				return m_bottomBorder;
			}
		}

		[ Browsable( false ) ]
		public bool IsBottomBorderDefined
		{
			get
			{
				return ( m_bottomBorder != null );
			}
		}

		public void ResetBottomBorder()
		{
			m_bottomBorder = null;
		}

		/// <summary>
		/// Same rule as ShouldSerializeTopBorder: existing and with at least one attribute defined.
		/// </summary>
		bool ShouldSerializeBottomBorder()
		{
			if( ! this.IsBottomBorderDefined )
				return false;

			ReportLine bottomBorder = this.BottomBorder;

			return bottomBorder.IsDashStyleDefined
				|| bottomBorder.IsForeColorDefined
				|| bottomBorder.IsThicknessDefined;
		}

		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "BottomBorder" ) ]
		public ReportLine XmlBottomBorder
		{
			get
			{
				// Null for an unconfigured bottom border keeps it out of the XML.
				if( ! this.ShouldSerializeBottomBorder() )
					return null;

				return this.BottomBorder;
			}
			set
			{
				// A null value resets the bottom border to undefined.
				if( value == null )
				{
					this.ResetBottomBorder();
				}
				else
				{
					m_bottomBorder = value;
				}
			}
		}

		[ DefaultValue( null ) ]
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ Description( "The header or footer section's font." ) ]
		[ XmlIgnore() ]
		[ EndUserBrowsable( false ) ]
		public Font Font
		{
			get
			{
				return m_font;
			}
			set
			{
				// Compares references, so a new Font instance with the same face and size still
				// raises FontChanged.
				if( m_font == value )
					return;

				m_font = value;
				this.OnFontChanged( EventArgs.Empty );
			}
		}

		public void ResetFont()
		{
			// Clears the font without raising FontChanged.
			m_font = null;
		}

		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]		
		public bool ShouldSerializeFont()
		{
			return ( m_font != null );
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the Font property is changed" ) ]
		public event EventHandler FontChanged;

		protected virtual void OnFontChanged( EventArgs e )
		{
			if( FontChanged != null )
				FontChanged( this, e );
		}

		[ Browsable( false ) ]
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "Font", IsNullable=true ) ]
		public XmlFont XmlFont
		{
			get
			{
				// Null when no font is set; ShouldSerializeXmlFont keeps the element out in that
				// case.
				if( this.Font != null )
					return new XmlFont( this.Font );

				return null;
			}
			set
			{
				// A null wrapper clears the font through the setter, which raises FontChanged only
				// if a font was set.
				this.Font = ( value == null ) ? null : value.ToFont();
			}
		}
		
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]
		public bool ShouldSerializeXmlFont()
		{
			return this.ShouldSerializeFont();
		}

		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ Description( "The foreground color of the header or footer section." ) ]
		[ XmlIgnore() ]
		[ EndUserBrowsable( false ) ]
		public Color ForeColor
		{
			get
			{
				return m_foreColor;
			}
			set
			{
				// Equal values return early, so ForeColorChanged fires only on a real change.
				if( m_foreColor == value )
					return;

				m_foreColor = value;
				this.OnForeColorChanged( EventArgs.Empty );
			}
		}

		public void ResetForeColor()
		{
			// Clears to Color.Empty without raising ForeColorChanged.
			m_foreColor = Color.Empty;
		}
		
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ Browsable( false ) ]		
		public bool ShouldSerializeForeColor()
		{
			return ( m_foreColor != Color.Empty );
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the ForeColor property is changed" ) ]
		public event EventHandler ForeColorChanged;

		protected virtual void OnForeColorChanged( EventArgs e )
		{
			if( ForeColorChanged != null )
				ForeColorChanged( this, e );
		}
		
		[ Browsable( false ) ]
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlElement( "ForeColor" ) ]
		public XmlColor XmlForeColor
		{
			get
			{
				// Always wraps the color, even Color.Empty; ShouldSerializeXmlForeColor decides
				// whether it is written.
				return new XmlColor( this.ForeColor );
			}
			set
			{
				this.ForeColor = value.ToColor();
			}
		}

		[ Browsable( false ) ]
		[ EditorBrowsable( EditorBrowsableState.Never ) ]
		public bool ShouldSerializeXmlForeColor()
		{
			return this.ShouldSerializeForeColor();
		}

		/// <summary>
		/// Hidden from the designer serializer and ignored by XmlSerializer, with no Xml
		/// counterpart, so this setting is written by neither.
		/// </summary>
		[ Browsable( false ) ]
		[ DesignerSerializationVisibility( DesignerSerializationVisibility.Hidden ) ]
		[ XmlIgnore() ]
		[ DefaultValue( null ) ]
		public IFormatProvider FormatProvider
		{
			get
			{
				return m_formatProvider;
			}
			set
			{
				if( m_formatProvider == value )
					return;

				m_formatProvider = value;
				this.OnFormatProviderChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the FormatProvider property is changed." ) ]
		public event EventHandler FormatProviderChanged;

		protected virtual void OnFormatProviderChanged( EventArgs e )
		{
			if( FormatProviderChanged != null )
				FormatProviderChanged( this, e );
		}
		
		/// <summary>
		/// DefaultValue true matches the field initializer, so the designer only persists an
		/// explicit false.
		/// </summary>
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ DefaultValue( true ) ]
		[ EndUserDisplayName( "Preserve Image Aspect Ratio" ) ]
		[ Description( "Indicates if the aspect ratio of the background image should be preserved." ) ]		
		[ Editor( "Xceed.Grid.Reporting.Design.UnitValueEditor, Xceed.Grid,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6", typeof( UITypeEditor ) ) ]
		public bool PreserveImageAspectRatio
		{
			get
			{
				return m_preserveImageAspectRatio;
			}
			set
			{
				if( m_preserveImageAspectRatio == value )
					return;

				m_preserveImageAspectRatio = value;
				this.OnPreserveImageAspectRatioChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the PreserveImageAspectRatio property is changed." ) ]
		public event EventHandler PreserveImageAspectRatioChanged;

		protected virtual void OnPreserveImageAspectRatioChanged( EventArgs e )
		{
			if( PreserveImageAspectRatioChanged != null )
				PreserveImageAspectRatioChanged( this, e );
		}
		
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ DefaultValue( 0 ) ]
		[ Editor( "Xceed.Grid.Reporting.Design.UnitValueEditor, Xceed.Grid,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6", typeof( UITypeEditor ) ) ]
		[ Description( "The height of the header or footer section's top margin, in hundredths of an inch." ) ]
		[ EndUserDisplayName( "Margin Above" ) ]
		public int TopMargin
		{
			get
			{
				return m_topMargin;
			}
			set
			{
				// The equality check runs first; negatives then throw before the field changes, so
				// a failed set keeps the old margin and raises no event.
				if( m_topMargin == value )
					return;

				if( value < 0 )
					throw new ArgumentOutOfRangeException( 
						"TopMargin", value, "TopMargin must be greater than or equal to zero." );

				m_topMargin = value;
				this.OnTopMarginChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the TopMargin property is changed" ) ]
		public event EventHandler TopMarginChanged;

		protected virtual void OnTopMarginChanged( EventArgs e )
		{
			if( TopMarginChanged != null )
				TopMarginChanged( this, e );
		}
		
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ DefaultValue( 0 ) ]
		[ Editor( "Xceed.Grid.Reporting.Design.UnitValueEditor, Xceed.Grid,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6", typeof( UITypeEditor ) ) ]
		[ Description( "The height of the header or footer section's bottom margin, in hundredths of an inch." ) ]
		[ EndUserDisplayName( "Margin Below" ) ]
		public int BottomMargin
		{
			get
			{
				return m_bottomMargin;
			}
			set
			{
				if( m_bottomMargin == value )
					return;

				// Same order as TopMargin: equality check, then rejection of negatives before any
				// state changes.
				if( value < 0 )
					throw new ArgumentOutOfRangeException(
						"BottomMargin", value, "BottomMargin must be greater than or equal to zero." );

				m_bottomMargin = value;
				this.OnBottomMarginChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the BottomMargin property is changed" ) ]
		public event EventHandler BottomMarginChanged;

		protected virtual void OnBottomMarginChanged( EventArgs e )
		{
			if( BottomMarginChanged != null )
				BottomMarginChanged( this, e );
		}
		
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ Editor( "Xceed.Grid.Reporting.Design.UnitValueEditor, Xceed.Grid,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6", typeof( UITypeEditor ) ) ]
		[ EndUserDisplayName( "Minimum Allowed Height" ) ]
		[ Description( "The minimum height of the header or footer section, in hundredths of an inch." ) ]
		[ DefaultValue( 0 ) ]
		public int MinHeight
		{
			get
			{
				return m_minHeight;
			}
			set
			{
				if( m_minHeight == value )
					return;

				// Zero is the lowest accepted height; negatives throw without touching the field.
				if( value < 0 )
					throw new ArgumentOutOfRangeException(
						"MinHeight", value, "MinHeight must be greater than or equal to zero." );

				m_minHeight = value;
				
				// A maximum of -1 means none, so the check is skipped. Example: MinHeight 0,
				// MaxHeight 50, set MinHeight to 80; the field becomes 80, MaxHeight is raised to
				// 80 through its setter, which raises MaxHeightChanged, and then MinHeightChanged
				// fires. The nested MaxHeight setter finds 80 < 80 false, so it does not call
				// back.
				if( ( m_maxHeight >= 0 ) && ( m_minHeight > m_maxHeight ) )
					this.MaxHeight = m_minHeight;

				this.OnMinHeightChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the MinHeight property is changed." ) ]
		public event EventHandler MinHeightChanged;

		protected virtual void OnMinHeightChanged( EventArgs e )
		{
			if( MinHeightChanged != null )
				MinHeightChanged( this, e );
		}
		
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]		
		[ DefaultValue( -1 ) ]
		[ Editor( "Xceed.Grid.Reporting.Design.UnitValueEditor, Xceed.Grid,Version=3.8.9417.12000,Culture=neutral,PublicKeyToken=ba83ff368b7563c6", typeof( UITypeEditor ) ) ]
		[ EndUserDisplayName( "Maximum Allowed Height" ) ]
		[ Description( "The maximum height of the header or footer section, in hundredths of an inch. A value of -1 indicates there is no maximum height." ) ]
		public int MaxHeight
		{
			get
			{
				return m_maxHeight;
			}
			set
			{
				if( m_maxHeight == value )
					return;

				// -1 is the only accepted negative and means no maximum; -2 and below throw.
				if( value < -1 )
					throw new ArgumentOutOfRangeException(
						"MaxHeight", value, "MaxHeight must be greater than or equal to -1." );

				m_maxHeight = value;
				
				// Example: MinHeight 100, set MaxHeight to 40; MinHeight is lowered to 40, raising
				// MinHeightChanged first, then MaxHeightChanged fires. Setting -1 leaves MinHeight
				// untouched.
				if( ( m_maxHeight >= 0 ) && ( m_maxHeight < m_minHeight ) )
					this.MinHeight = m_maxHeight;

				this.OnMaxHeightChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the MaxHeight property is changed." ) ]
		public event EventHandler MaxHeightChanged;

		protected virtual void OnMaxHeightChanged( EventArgs e )
		{
			if( MaxHeightChanged != null )
				MaxHeightChanged( this, e );
		}
		
		[ Category( "Appearance" ) ]
		[ Localizable( true ) ]
		[ EndUserDisplayName( "Vertical Alignment" ) ]
		[ Description( "The vertical alignment of the header or footer section's content." ) ]
		[ DefaultValue( typeof( VerticalAlignment ), "Default" ) ]
		public VerticalAlignment VerticalAlignment
		{
			get
			{
				return m_verticalAlignment;
			}
			set
			{
				if( m_verticalAlignment == value )
					return;

				m_verticalAlignment = value;
				this.OnVerticalAlignmentChanged( EventArgs.Empty );
			}
		}

		[ Category( "Property Changed" ) ]
		[ Description( "Raised when the value of the VerticalAlignment property is changed" ) ]
		public event EventHandler VerticalAlignmentChanged;

		protected virtual void OnVerticalAlignmentChanged( EventArgs e )
		{
			if( VerticalAlignmentChanged != null )
				VerticalAlignmentChanged( this, e );
		}

		#region ICustomTypeDescriptor Members

		TypeConverter ICustomTypeDescriptor.GetConverter()
		{
			// Passing true for noCustomTypeDesc makes TypeDescriptor use plain reflection instead
			// of calling back into this interface, which would recurse; the other members below
			// rely on the same flag.
			return TypeDescriptor.GetConverter( this, true );
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents( Attribute[] attributes )
		{
			return TypeDescriptor.GetEvents( this, attributes, true );
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
		{
			return TypeDescriptor.GetEvents( this, true );
		}

		string ICustomTypeDescriptor.GetComponentName()
		{
			return TypeDescriptor.GetComponentName( this, true );
		}

		object ICustomTypeDescriptor.GetPropertyOwner( PropertyDescriptor pd )
		{
			// Every property reported here belongs to this instance itself, so the owner is always
			// this.
			return this;
		}

		AttributeCollection ICustomTypeDescriptor.GetAttributes()
		{
			return TypeDescriptor.GetAttributes( this, true );
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties( Attribute[] attributes )
		{
			// Filters the reflected properties by the given attributes first, then wraps each
			// match, so a property grid receives only EndUserPropertyDescriptor instances.
			PropertyDescriptorCollection pds = TypeDescriptor.GetProperties( this, attributes, true );
			PropertyDescriptorCollection result = new PropertyDescriptorCollection( null );

			foreach( PropertyDescriptor pd in pds )
			{
				result.Add( new EndUserPropertyDescriptor( pd ) );
			}

			return result;
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
		{
			// Same wrapping as the filtered overload, applied to every reflected property.
			PropertyDescriptorCollection pds = TypeDescriptor.GetProperties( this, true );
			PropertyDescriptorCollection result = new PropertyDescriptorCollection( null );

			foreach( PropertyDescriptor pd in pds )
			{
				result.Add( new EndUserPropertyDescriptor( pd ) );
			}

			return result;
		}

		object ICustomTypeDescriptor.GetEditor( Type editorBaseType )
		{
			return TypeDescriptor.GetEditor( this, editorBaseType, true );
		}

		PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty()
		{
			return TypeDescriptor.GetDefaultProperty( this, true );
		}

		EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
		{
			return TypeDescriptor.GetDefaultEvent( this, true );
		}

		string ICustomTypeDescriptor.GetClassName()
		{
			return TypeDescriptor.GetClassName( this, true );
		}

		#endregion

		/// <summary>
		/// Leaves all three elements and both borders undefined; each is created on its first read.
		/// </summary>
		public HeaderFooter()
		{
		}

		/// <summary>
		/// Stores the elements as given; passing null for any of them leaves that side undefined,
		/// and its getter creates an empty element later.
		/// </summary>
		public HeaderFooter( HeaderFooterElement leftElement, HeaderFooterElement centerElement, HeaderFooterElement rightElement )
		{
			m_left = leftElement;
			m_center = centerElement;
			m_right = rightElement;
		}

		/// <summary>
		/// Null means undefined; only the getters and the Xml setters and Reset methods change
		/// these fields.
		/// </summary>
		private HeaderFooterElement m_left;
		private HeaderFooterElement m_center;
		private HeaderFooterElement m_right;
		/// <summary>
		/// Color.Empty means unset; ShouldSerializeBackColor and ShouldSerializeForeColor test
		/// against it.
		/// </summary>
		private Color m_backColor = System.Drawing.Color.Empty;
		private Image m_backgroundImage;
		/// <summary>
		/// These initializers must stay in step with the DefaultValue attributes on their
		/// properties, or the designer would persist defaults.
		/// </summary>
		private ContentAlignment m_backgroundImageAlignment = ContentAlignment.MiddleCenter;
		private ImageStyle m_backgroundImageStyle = ImageStyle.Stretch;
		private ReportLine m_topBorder;
		private ReportLine m_bottomBorder;
		private Font m_font;
		private Color m_foreColor = System.Drawing.Color.Empty;
		private IFormatProvider m_formatProvider;
		private bool m_preserveImageAspectRatio = true;
		private int m_topMargin;
		private int m_bottomMargin;
		private int m_minHeight;
		/// <summary>
		/// -1 means no maximum height; both height setters skip their cross-check while it stays
		/// negative.
		/// </summary>
		private int m_maxHeight = -1;
		private VerticalAlignment m_verticalAlignment = VerticalAlignment.Default;
	}
}
