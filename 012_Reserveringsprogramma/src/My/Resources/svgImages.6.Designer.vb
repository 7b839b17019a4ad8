Namespace My.Resources

    Partial Friend Class svgImages

        Friend Shared ReadOnly Property envelope2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("envelope2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property environment() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("environment", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property environment_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("environment_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property equalizer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("equalizer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property error_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("error_svg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property error_svg3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("error_svg3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property escalator() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("escalator", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property escalator_down() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("escalator_down", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property escalator_up() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("escalator_up", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property excavator() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("excavator", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property explosion() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("explosion", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property eye() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("eye", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property eye_blind() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("eye_blind", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property eye_scan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("eye_scan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property eyeglasses() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("eyeglasses", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property face_scan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("face_scan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property factory() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("factory", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fancy_cake() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fancy_cake", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fax_machine() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fax_machine", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property feeding_bottle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("feeding_bottle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fence() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fence", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property film() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("film", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property film_cartridge() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("film_cartridge", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property filter_and_sort() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("filter_and_sort", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property find_again() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("find_again", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property find_replace() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("find_replace", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property find_text() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("find_text", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fingerprint() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fingerprint", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fingerprint_scan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fingerprint_scan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fire() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fire", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fire_extinguisher() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fire_extinguisher", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fire_hydrant() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fire_hydrant", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fire_truck() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fire_truck", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property firefighter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("firefighter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property firewall() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("firewall", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property firewall2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("firewall2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property first_aid() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("first_aid", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property first_aid_box() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("first_aid_box", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fish_bowl() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fish_bowl", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fit_to_height() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fit_to_height", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fit_to_size() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fit_to_size", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fit_to_width() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fit_to_width", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property flame() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("flame", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property flash() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("flash", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property flashlight() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("flashlight", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property flatscreen_tv() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("flatscreen_tv", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property floppy_disk() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("floppy_disk", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property floppy_disk_svg_ok() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("floppy_disk_svg_ok", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property floppy_disk_window() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("floppy_disk_window", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property floppy_disks() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("floppy_disks", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property floppy_drive() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("floppy_drive", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property flower() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("flower", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_cubes() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_cubes", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_document() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_document", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_document2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_document2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_into() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_into", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_movie() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_movie", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_music() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_music", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_shared() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_shared", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_window() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_window", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder_zip() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder_zip", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder3_document() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder3_document", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder3_mail() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder3_mail", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder3_movie() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder3_movie", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folder3_music() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folder3_music", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folders() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folders", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folders2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folders2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property folding_rule() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("folding_rule", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font_style_bold() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font_style_bold", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font_style_italics() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font_style_italics", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font_style_normal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font_style_normal", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font_style_strikethrough() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font_style_strikethrough", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font_style_subscript() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font_style_subscript", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font_style_superscript() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font_style_superscript", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property font_style_underline() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("font_style_underline", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property football() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("football", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property forklift() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("forklift", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property form() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("form", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property formula() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("formula", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fortress_tower() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fortress_tower", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fountain_pen() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fountain_pen", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fried_egg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fried_egg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fried_egg_bacon() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fried_egg_bacon", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property front() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("front", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property fuel_dispenser() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("fuel_dispenser", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property funnel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("funnel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property gallows() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gallows", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property gambling_chip() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gambling_chip", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property gambling_chips() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gambling_chips", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property gambling_chips2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gambling_chips2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property gamepad() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gamepad", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage_can() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage_can", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage_container() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage_container", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage_half_full() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage_half_full", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage_make_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage_make_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage_overflow() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage_overflow", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property garbage2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("garbage2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property gas_cylinder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gas_cylinder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property gauge() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("gauge", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
