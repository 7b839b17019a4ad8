Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class svgImages
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property planet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("planet", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plank() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plank", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property planks() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("planks", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plant() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plant", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property platform_truck_box() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("platform_truck_box", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property platform_truck_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("platform_truck_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property platform_truck_suitcase() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("platform_truck_suitcase", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property playing_card_clubs() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("playing_card_clubs", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property playing_card_diamonds() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("playing_card_diamonds", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property playing_card_hearts() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("playing_card_hearts", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property playing_card_spades() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("playing_card_spades", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property playing_cards() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("playing_cards", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property playing_cards_deck() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("playing_cards_deck", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pliers() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pliers", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plug() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plug", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plug_cinch() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plug_cinch", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plug_lan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plug_lan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plug_usb() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plug_usb", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plug2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plug2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property plus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property podium() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("podium", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property podium2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("podium2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property poison() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("poison", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property police_car() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("police_car", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property policeman() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("policeman", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property policeman_bobby() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("policeman_bobby", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pontifex() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pontifex", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pool_balls() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pool_balls", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property portable_barcode_scanner() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("portable_barcode_scanner", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property portfolio_folder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("portfolio_folder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property post_horn() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("post_horn", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property postage_stamp() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("postage_stamp", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property power() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("power", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property power_drill() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("power_drill", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property precision_knife() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("precision_knife", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property precision_square() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("precision_square", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property presentation_chart() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("presentation_chart", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property presentation_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("presentation_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property presentation2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("presentation2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property press() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("press", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pressure_sprayer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pressure_sprayer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pretzel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pretzel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property price_sticker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("price_sticker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property print_calculator() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("print_calculator", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property print_layout_continous() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("print_layout_continous", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property print_layout_single() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("print_layout_single", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property printer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("printer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property printer_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("printer_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property printer3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("printer3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property progress_bar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("progress_bar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property projector() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("projector", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pumpkin() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pumpkin", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pumpkin_halloween() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pumpkin_halloween", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property punching_bag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("punching_bag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property purchase_order() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("purchase_order", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property purse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("purse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property pylon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pylon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property quad() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("quad", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property question() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("question", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property question_and_answer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("question_and_answer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property quotation_mark() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("quotation_mark", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property quotation_mark2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("quotation_mark2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property quotation_marks() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("quotation_marks", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rack_server() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rack_server", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rack_server_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rack_server_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rack_servers() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rack_servers", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property radar() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("radar", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property radiation() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("radiation", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property radio() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("radio", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property radio_button_group() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("radio_button_group", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property radio_button_selected() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("radio_button_selected", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property radio_button_unselected() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("radio_button_unselected", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rain_drops() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rain_drops", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property razor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("razor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property reactor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("reactor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property receipt() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("receipt", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property receipt_book() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("receipt_book", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property receipt_printer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("receipt_printer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property record() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("record", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property record_player() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("record_player", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property recycle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("recycle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property redo() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("redo", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property refresh() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("refresh", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property registry() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("registry", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property remote_control() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("remote_control", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property remotecontrol2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("remotecontrol2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property repeat() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("repeat", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property resize() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("resize", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property reticle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("reticle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rfid_chip() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rfid_chip", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rfq() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rfq", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property road_roller() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("road_roller", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property robot() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("robot", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rocket() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rocket", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rocking_horse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rocking_horse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rotate_left() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rotate_left", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rotate_right() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rotate_right", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property roulette_wheel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("roulette_wheel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property route_sign() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("route_sign", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property router() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("router", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rss() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rss", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property rubber_stamp() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("rubber_stamp", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property safe() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safe", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property safe_into() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safe_into", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property safe_open_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safe_open_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property safe_open_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safe_open_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property safe_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safe_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property safety_glasses() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safety_glasses", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property safety_pin() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("safety_pin", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
