Namespace My.Resources

    Partial Friend Class svgImages

        Friend Shared ReadOnly Property network_node() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("network_node", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property network_node2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("network_node2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property newspaper() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("newspaper", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property newtons_cradle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("newtons_cradle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property nonprofit() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("nonprofit", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property nose() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("nose", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property note() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("note", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property note_block() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("note_block", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property note_pinned() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("note_pinned", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property note_text() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("note_text", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property notebook() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("notebook", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property notebook2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("notebook2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property notebook3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("notebook3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property numeric_keypad() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("numeric_keypad", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_alignment_bottom() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_alignment_bottom", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_alignment_center() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_alignment_center", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_alignment_horizontal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_alignment_horizontal", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_alignment_left() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_alignment_left", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_alignment_right() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_alignment_right", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_alignment_top() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_alignment_top", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_alignment_vertical() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_alignment_vertical", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_ball() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_ball", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_cone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_cone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_cube() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_cube", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property object_cylinder() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("object_cylinder", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property objects() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("objects", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property objects_exchange() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("objects_exchange", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property objects_transform() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("objects_transform", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property objects_transform2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("objects_transform2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property objects2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("objects2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property objects3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("objects3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property objects4() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("objects4", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property odometer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("odometer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property office_building() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("office_building", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property office_building2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("office_building2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property office_chair() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("office_chair", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property oil_platform() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("oil_platform", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property oil_pump() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("oil_pump", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property ok() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ok", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property orange() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("orange", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pacemaker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pacemaker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pacifier() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pacifier", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property package() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("package", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property packaging_paper() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("packaging_paper", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property packaging_tape() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("packaging_tape", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pager() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pager", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pagoda() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pagoda", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paint_brush() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paint_brush", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paint_bucket() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paint_bucket", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paint_roller() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paint_roller", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property painters_palette() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("painters_palette", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property painters_palette_brush() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("painters_palette_brush", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property painters_palette_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("painters_palette_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property painters_palette2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("painters_palette2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property painting_landscape() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("painting_landscape", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property painting_portrait() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("painting_portrait", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property palm_tree() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("palm_tree", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pan_flute() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pan_flute", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paper_fan() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paper_fan", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paper_jet() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paper_jet", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paper_jet2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paper_jet2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paper_lantern() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paper_lantern", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paper_roll() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paper_roll", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paperclip_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paperclip_svg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property paperclip2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("paperclip2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property parasol() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("parasol", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property parking_meter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("parking_meter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property passport() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("passport", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property password_field() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("password_field", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pastor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pastor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pawn() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pawn", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pci_card() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pci_card", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pci_card_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pci_card_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pda() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pda", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pda_write() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pda_write", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pencil() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pencil", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pens() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pens", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pentagram() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pentagram", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property perfume() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("perfume", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property person() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("person", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pet_bottle() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pet_bottle", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property petri_dish() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("petri_dish", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property phone_conference() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("phone_conference", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property phone_hang_up() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("phone_hang_up", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property phone_pick_up() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("phone_pick_up", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property phone_receiver() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("phone_receiver", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property phone_receiver2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("phone_receiver2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property phone_speaker() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("phone_speaker", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property phone_speech_bubble() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("phone_speech_bubble", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property photo_landscape() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("photo_landscape", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property photo_portrait() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("photo_portrait", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property photographic_filter() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("photographic_filter", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property photographic_filters() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("photographic_filters", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property photos() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("photos", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property piece() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("piece", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property piece2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("piece2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pieces() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pieces", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pig() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pig", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property piggy_bank() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("piggy_bank", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pill() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pill", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pill2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pill2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pilot() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pilot", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pin() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pin", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pin2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pin2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pineapple() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pineapple", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pipette() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pipette", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pipette_test() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pipette_test", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property pirates_ship() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("pirates_ship", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property

        Friend Shared ReadOnly Property plane_tool() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("plane_tool", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
