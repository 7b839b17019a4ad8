Namespace My.Resources
    
    Partial Friend Class svgImages
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property diamond_ring() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("diamond_ring", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dice() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dice", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dictation_microphone() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dictation_microphone", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dictionary() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dictionary", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property die() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("die", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property disability() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("disability", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property disinfection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("disinfection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property diving_mask() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("diving_mask", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dna() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dna", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property doctor() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("doctor", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_attachment() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_attachment", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_center() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_center", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_center_horizontal() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_center_horizontal", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_center_vertical() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_center_vertical", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_chart() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_chart", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_cup() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_cup", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_delete_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_delete_svg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_empty_landscape() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_empty_landscape", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_footer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_footer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_gear() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_gear", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_header() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_header", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_heart() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_heart", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_height() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_height", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_information() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_information", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_into_pgn() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_into_pgn", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_lock_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_lock_svg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_music() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_music", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_new() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_new", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_notebook() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_notebook", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_ok_svg() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_ok_svg", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_orientation_landscape() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_orientation_landscape", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_orientation_portrait() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_orientation_portrait", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_page_number() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_page_number", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_pinned() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_pinned", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_pulse() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_pulse", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_selection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_selection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_size() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_size", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_stop() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_stop", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_tag() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_tag", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_text() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_text", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_width() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_width", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_zip() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_zip", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_zoom_in() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_zoom_in", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property document_zoom_out() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("document_zoom_out", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property documents_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("documents_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property documents_exchange() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("documents_exchange", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dog() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dog", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dome_camera() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dome_camera", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property door_closed() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("door_closed", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property door_exit() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("door_exit", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property door_open() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("door_open", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dot_matrix() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dot_matrix", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property download() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("download", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dram() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dram", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property drink() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("drink", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property drop() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("drop", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property drop_down_list() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("drop_down_list", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property drum() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("drum", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dude1() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dude1", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dude2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dude2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dude3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dude3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dude4() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dude4", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dude5() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dude5", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dude6() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dude6", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dug_well() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dug_well", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dumbbell() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dumbbell", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dump_truck() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dump_truck", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property dynamite() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("dynamite", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property ear() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("ear", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property earth() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("earth", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property earth_link() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("earth_link", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property earth_location() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("earth_location", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property earth_music() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("earth_music", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property earth_network() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("earth_network", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property earth2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("earth2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property easel() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("easel", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property easel_empty() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("easel_empty", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property edit() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("edit", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property eightball() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("eightball", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property electric_iron() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("electric_iron", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property element() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("element", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property element_branch2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("element_branch2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property element_copy() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("element_copy", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property element_selection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("element_selection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements_branch() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements_branch", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements_cascade() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements_cascade", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements_hierarchy() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements_hierarchy", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements_selection() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements_selection", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements_tree() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements_tree", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements2() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements2", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements3() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements3", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property elements4() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("elements4", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emergency_stop_button() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emergency_stop_button", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_angry() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_angry", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_blink() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_blink", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_clown() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_clown", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_confused() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_confused", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_cool() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_cool", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_cry() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_cry", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_frown() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_frown", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_grin() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_grin", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_kiss() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_kiss", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_smile() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_smile", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_straight_face() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_straight_face", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_surprised() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_surprised", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property emoticon_tongue() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("emoticon_tongue", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Object.
        '''</summary>
        Friend Shared ReadOnly Property engineer() As DevExpress.Utils.Svg.SvgImage
            Get
                Return CType(ResourceManager.GetObject("engineer", resourceCulture),DevExpress.Utils.Svg.SvgImage)
            End Get
        End Property
    End Class
End Namespace
