Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class svgImages

        Friend Shared ReadOnly Property lantern() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lantern", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lantern_on() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lantern_on", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property laptop() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("laptop", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property laser_pointer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("laser_pointer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property laundry_machine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("laundry_machine", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property laurel_wreath() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("laurel_wreath", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_center() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_center", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_east() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_east", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_horizontal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_horizontal", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_north() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_north", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_northeast() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_northeast", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_northwest() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_northwest", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_south() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_south", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_southeast() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_southeast", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_southwest() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_southwest", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_vertical() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_vertical", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property layout_west() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("layout_west", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property leaf() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("leaf", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lectern() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lectern", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lecture() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lecture", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property led() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("led", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lemon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lemon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lemonade_glass() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lemonade_glass", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lifebelt() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lifebelt", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lightbulb_off() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lightbulb_off", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lightbulb_on() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lightbulb_on", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lighthouse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lighthouse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property line_break() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("line_break", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property line_spacing_paragraph() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("line_spacing_paragraph", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property line_spacing_text() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("line_spacing_text", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property link() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("link", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property link_broken() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("link_broken", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lipstick() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lipstick", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property list_style_bullets() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("list_style_bullets", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property list_style_numbered() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("list_style_numbered", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property list_style_roman() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("list_style_roman", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property location_pin() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("location_pin", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lock() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lock", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lock_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lock_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lock2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lock2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lock3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lock3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property log() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("log", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property log_in() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("log_in", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property log_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("log_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property logic_and() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("logic_and", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property logic_not() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("logic_not", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property logic_or() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("logic_or", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property logic_xor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("logic_xor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property logs() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("logs", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property lollipop() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("lollipop", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property loudspeaker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("loudspeaker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property loudspeaker_box() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("loudspeaker_box", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property loudspeaker_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("loudspeaker_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property loudspeaker_off() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("loudspeaker_off", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property loudspeaker2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("loudspeaker2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property loudspeaker3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("loudspeaker3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property loudspeaker4() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("loudspeaker4", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property magazine_folder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("magazine_folder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property magazine_folder_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("magazine_folder_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property magic_wand() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("magic_wand", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property magician() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("magician", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property magnet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("magnet", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property magnifying_glass() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("magnifying_glass", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_attachment() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_attachment", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_bug() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_bug", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_cloud() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_cloud", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_earth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_earth", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_exchange() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_exchange", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_filter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_filter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_forward() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_forward", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_into() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_into", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_open2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_open2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_reply() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_reply", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_reply_all() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_reply_all", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_sealed() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_sealed", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_virus() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_virus", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail_write() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail_write", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mail2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mail2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mailbox_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mailbox_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mailbox_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mailbox_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mails() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mails", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property maneki_neko() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("maneki_neko", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property map() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("map", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property map_location() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("map_location", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property map_location2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("map_location2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property map_roads() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("map_roads", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property map_route() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("map_route", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property marionette() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("marionette", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property marker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("marker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property market_stand() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("market_stand", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mask() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mask", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property masks() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("masks", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property matryoshka() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("matryoshka", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property maximize() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("maximize", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property mda() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("mda", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property measuring_cup() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("measuring_cup", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property medal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("medal", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property medal2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("medal2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property media_beginning() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_beginning", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property media_eject() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_eject", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property media_end() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_end", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property media_fast_forward() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_fast_forward", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property media_pause() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_pause", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property media_play() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_play", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property media_record() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("media_record", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
