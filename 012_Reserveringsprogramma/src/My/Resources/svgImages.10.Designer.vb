Option Strict On
Option Explicit On

Imports DevExpress.Utils.Svg


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class svgImages
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property media_rewind() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_rewind", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property media_step_back() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_step_back", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property media_step_forward() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_step_forward", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property media_stop() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_stop", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property medical_bag() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("medical_bag", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property megaphone() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("megaphone", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property memory() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("memory", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property memory_stick() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("memory_stick", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property menora() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("menora", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property message() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("message", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property messages() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("messages", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property microphone() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("microphone", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property microphone2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("microphone2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property microscope() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("microscope", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property microwave_oven() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("microwave_oven", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property milk() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("milk", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property minibus() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("minibus", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property minimize() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("minimize", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property minus() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("minus", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mirror_horizontally() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mirror_horizontally", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mirror_vertically() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mirror_vertically", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property missile() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("missile", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property missile2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("missile2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mobile_crane() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mobile_crane", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mobile_phone() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mobile_phone", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mobilephone2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mobilephone2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mobilephone3() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mobilephone3", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property modem() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("modem", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property modem_earth() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("modem_earth", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property molecule_h2o() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("molecule_h2o", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_bill_cut() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_bill_cut", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_bill_fire() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_bill_fire", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_bills() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_bills", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_coin() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_coin", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_coins() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_coins", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_coins2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_coins2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_dollar() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_dollar", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_euro() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_euro", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_interest() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_interest", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money_refund() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money_refund", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property money2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("money2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property moneybag() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("moneybag", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property moneybag_coins() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("moneybag_coins", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property moneybag_dollar() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("moneybag_dollar", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property moneybag_euro() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("moneybag_euro", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor_brush() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor_brush", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor_height() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor_height", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor_size() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor_size", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor_sleep() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor_sleep", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor_test_card() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor_test_card", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor_touch() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor_touch", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property monitor_width() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("monitor_width", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property moon() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("moon", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property moon_half() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("moon_half", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mosque() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mosque", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mosquito() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mosquito", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property motor_scooter() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("motor_scooter", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property motorbike() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("motorbike", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property motorcycle_helmet() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("motorcycle_helmet", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property motorcyclist() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("motorcyclist", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mouse() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mouse", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mouse_left_button() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mouse_left_button", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mouse_pointer() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mouse_pointer", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mouse_right_button() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mouse_right_button", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mouse2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mouse2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mouse2_left_button() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mouse2_left_button", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mouse2_right_button() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mouse2_right_button", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mousetrap() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mousetrap", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property movie() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("movie", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property movie_camera() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("movie_camera", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property movies() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("movies", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property moving_truck() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("moving_truck", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mug() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mug", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mug_tea() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mug_tea", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property multimeter() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("multimeter", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property multimeter_analog() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("multimeter_analog", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property mushroom() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("mushroom", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property music() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("music", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nail() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nail", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_down() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_down", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_down_left() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_down_left", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_down_right() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_down_right", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_left() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_left", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_plain() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_plain", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_redo() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_redo", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_refresh() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_refresh", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_right() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_right", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_undo() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_undo", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_up() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_up", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_up_left() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_up_left", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property nav_up_right() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("nav_up_right", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_beginning() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_beginning", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_check() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_check", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_close() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_close", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_cross() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_cross", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_down() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_down", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_down2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_down2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_end() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_end", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_left() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_left", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_left2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_left2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_minus() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_minus", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_open() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_open", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_plus() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_plus", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_right() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_right", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_right2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_right2", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_up() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_up", resourceCulture),SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type DevExpress.Utils.Svg.SvgImage.
        '''</summary>
        Friend Shared ReadOnly Property navigate_up2() As SvgImage
            Get
                Return CType(ResourceManager.GetObject("navigate_up2", resourceCulture),SvgImage)
            End Get
        End Property
    End Class
End Namespace
