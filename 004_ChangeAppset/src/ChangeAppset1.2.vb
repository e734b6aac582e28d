Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeAppset1))
        Me.c761672ed405b1c7e41d38a32f0508e50 = New System.Windows.Forms.Button()
        Me.c28526dd2b55933b55e06a245b48e4eb8 = New System.Windows.Forms.Button()
        Me.cc5d4e4491804bac32cdaa27d25b93d37 = New System.Windows.Forms.Button()
        Me.c517fbb93277a776b08831c71d831a83d = New System.Windows.Forms.Button()
        Me.c7987e88b5e35104ee9350cb8a3791e47 = New System.Windows.Forms.Button()
        Me.ca7ae672cf3468312dcd78694802f458e = New System.Windows.Forms.Button()
        Me.c9320938019d6f8b4b5f4892d44f1c7e7 = New System.Windows.Forms.TextBox()
        Me.c7c7eb657ed48240dc2560c61ec302f62 = New System.Windows.Forms.TextBox()
        Me.cad22b9cd15f4031eb13134d7f44f22f1 = New System.Windows.Forms.TextBox()
        Me.c386e81d1e135fe9dea054f5bfef3f782 = New System.Windows.Forms.TextBox()
        Me.c72ac2c8a033a2a2d47c38d1240c98afa = New System.Windows.Forms.TextBox()
        Me.caf1f120442d57f72ef00d58ee918fe00 = New System.Windows.Forms.NumericUpDown()
        Me.c76d69d30bb91c03a0b0e2056e117f205 = New System.Windows.Forms.NumericUpDown()
        Me.cece3455788120eede74f600a41a2eb20 = New System.Windows.Forms.Button()
        Me.c83316a8f22598f3d4a83244560bac94d = New System.Windows.Forms.Button()
        Me.c7cde59be3a2991dcd8cf060094cd8d40 = New System.Windows.Forms.NumericUpDown()
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9 = New System.Windows.Forms.NumericUpDown()
        Me.c19486dbcfa80178658359cd06a5c9e13 = New System.Windows.Forms.TextBox()
        Me.cc560afd7e7cbc514890ddcea808ac678 = New System.Windows.Forms.TextBox()
        Me.ccf417fc3912b8adee7f18481a1c18bfe = New System.Windows.Forms.TextBox()
        Me.cfaf8419fc5a718960a311ed94740dbc6 = New System.Windows.Forms.TextBox()
        Me.cf2fba274a5cdd45801620220b16f4e5f = New System.Windows.Forms.TextBox()
        Me.cf970a01304aff78cca1c7634d6a377a9 = New System.Windows.Forms.TextBox()
        Me.c03b5e8e20a1038cabc7ed157272c475e = New System.Windows.Forms.Button()
        Me.cd956e416156e5505d7133f2c9c4f745d = New System.Windows.Forms.Button()
        Me.ca69c3277b472433e7f6f993b76bd4d1a = New System.Windows.Forms.NumericUpDown()
        Me.c3c66721e1002fc3fd0f16a502c06f16d = New System.Windows.Forms.NumericUpDown()
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf = New System.Windows.Forms.Button()
        Me.c1b91efa84d2c7e3c92250f30c559e334 = New System.Windows.Forms.Button()
        Me.c2e6d8356e86ca10ff3eabacb487182a9 = New System.Windows.Forms.TextBox()
        Me.c5d4f96c039b5e68df357b94262729e2a = New System.Windows.Forms.TextBox()
        Me.c783bb2723a7b209931458806698970ff = New System.Windows.Forms.NumericUpDown()
        Me.c7d0e32bdc54e98e66bc621fa95372836 = New System.Windows.Forms.NumericUpDown()
        Me.cb0c2652487374a7be47611e71a846568 = New System.Windows.Forms.Button()
        Me.c1e705c2656a7defca48c39134c6418c6 = New System.Windows.Forms.TextBox()
        Me.c6498c923d8699b767290b3586e7fd0a1 = New System.Windows.Forms.TextBox()
        Me.c352a2fede608649f2f28fabc5c08f04f = New System.Windows.Forms.Button()
        Me.ca2d9f144b7eb8465f1a3707ebc0789de = New System.Windows.Forms.Button()
        Me.cb2e86ac16b100eb72e8854152571a100 = New System.Windows.Forms.Panel()
        Me.c30f207a637b7152dccf463b7be5db646 = New System.Windows.Forms.CheckBox()
        Me.c4026ff59937fa264875ffb3a5ecdb4dd = New System.Windows.Forms.CheckBox()
        Me.c641b272339d1e4e09d1dba21b0fa7234 = New System.Windows.Forms.CheckBox()
        Me.cf715c9d4ffeba0ece9a5bd18d856434c = New System.Windows.Forms.CheckBox()
        Me.c8e7720a808c607d2aa85aed0afbfc86e = New System.Windows.Forms.CheckBox()
        Me.c3a1631223af2f9dc3d6ee5f1905a6589 = New System.Windows.Forms.CheckBox()
        Me.cce932298edfe82f27003fe7a056dfb0a = New System.Windows.Forms.CheckBox()
        Me.c1591b2ec5b949274128e87179716c860 = New System.Windows.Forms.Button()
        Me.c07e8a908af62a1a17d0ecb06c6354014 = New System.Windows.Forms.Button()
        Me.c670ec9ec655f068fb2ea409f2204ed34 = New System.Windows.Forms.Button()
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1 = New System.Windows.Forms.Button()
        Me.c4555f274862d2df9adbfb1427e9283c7 = New System.Windows.Forms.Button()
        Me.c164a5eb0148932b0eb69f3f05ed6960a = New System.Windows.Forms.TextBox()
        Me.c42bcc80f34be623f5abee2bb352345d3 = New System.Windows.Forms.TextBox()
        Me.cfe297edf7826a0c17a138373f36d183c = New System.Windows.Forms.Button()
        Me.ce3e36d0f162ee5b26d786a4fd7be645a = New System.Windows.Forms.Button()
        Me.c132d4c1338c9782f02e8d61108f9702e = New System.Windows.Forms.TextBox()
        Me.c16124bc5a053afc17db48e315ce580d0 = New System.Windows.Forms.TextBox()
        Me.cc6b302e5104cc90962a3ac65f66ec3f7 = New System.Windows.Forms.Button()
        Me.c3d0abf02cc7672faf86e08a275aa9895 = New System.Windows.Forms.CheckBox()
        Me.c77b898cb73e4b627e31065a1aaa36c82 = New System.Windows.Forms.Button()
        Me.c53e129a260943fa63faaafea82571a9f = New System.Windows.Forms.CheckBox()
        Me.c6e3be7ea52d2227492fed401023caabe = New System.Windows.Forms.CheckBox()
        Me.c272ab10782638c04032f921d244ab193 = New System.Windows.Forms.Button()
        Me.c4d8b6df9db7ce995999cbf0c70f346cd = New System.Windows.Forms.CheckBox()
        Me.c6ba90328ca600ee9cce7fca16c736beb = New System.Windows.Forms.CheckBox()
        Me.c447d1e45994365b151646940682ead4a = New System.Windows.Forms.CheckBox()
        Me.c68c4bf71435d9d907dd1a8b155690dec = New System.Windows.Forms.CheckBox()
        Me.c9fed8a3d00668bc9dc0d8f27a3d284f7 = New System.Windows.Forms.CheckBox()
        Me.ca78189b19afae78b3e2f3a2d5d9ab013 = New System.Windows.Forms.Button()
        Me.c1e5ac52236a2581bb463122e4e682a61 = New System.Windows.Forms.Button()
        Me.cd93de16f9f80e4272193733e7d7886ee = New System.Windows.Forms.ComboBox()
        Me.c246e1d7bd1dd3b6825af175b79d59562 = New System.Windows.Forms.ComboBox()
        Me.ce7f8688108a321eba790ba20770ba975 = New System.Windows.Forms.CheckBox()
        Me.c15169b12af5e780474e8f0e98476cf1d = New System.Windows.Forms.CheckBox()
        Me.c929e1221ed539bb6aa8b7841687dd07a = New System.Windows.Forms.ComboBox()
        Me.c255df253025df2153c9d6d51a5257ae6 = New System.Windows.Forms.ComboBox()
        Me.c76c5375ebb67dab2d93364265c62724e = New System.Windows.Forms.Button()
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f = New System.Windows.Forms.CheckBox()
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc = New System.Windows.Forms.Button()
        Me.c2cc1368808130097c75d1df93a2f1e93 = New System.Windows.Forms.CheckBox()
        Me.cac1907dc54bdd54735c6633ee12006c9 = New System.Windows.Forms.ComboBox()
        Me.cd2958bc2c65410710a64708b57967864 = New System.Windows.Forms.ComboBox()
        Me.c2f28d08d4b1c48de8deef3b904438cd5 = New System.Windows.Forms.Button()
        Me.c90bf206fea66f8e0c6b388c73ff282aa = New System.Windows.Forms.CheckBox()
        Me.c9dca0be3567acb041cbfb29a1348b173 = New System.Windows.Forms.CheckBox()
        Me.c1aa50f49d1f45fccbceadfc24dd59de3 = New System.Windows.Forms.Button()
        Me.c51f2a17ad8cf65057fa1480ee351a5cc = New System.Windows.Forms.CheckBox()
        Me.ce32daf0bb19472d87f502710cd97ecd6 = New System.Windows.Forms.CheckBox()
        Me.c799cd1e9826a2d4bbc21b43409087afb = New System.Windows.Forms.Button()
        Me.c9fe9d76bd3825963119f200c5c03a7bf = New System.Windows.Forms.CheckBox()
        Me.ce7319f6614a7cc50076c3854b1fcf8fe = New System.Windows.Forms.CheckBox()
        Me.cbdccb0d02866d56095151ba1ba040b8b = New System.Windows.Forms.Button()
        Me.cc5e10589f66ed6755ecaeb91402edb19 = New System.Windows.Forms.Button()
        Me.cb112852ae6deb58a4bd3422ed2474552 = New System.Windows.Forms.CheckBox()
        Me.c592aef440ea90a1c39d954bb23687ff0 = New System.Windows.Forms.CheckBox()
        Me.cf0fbe1df02cf95b4285f373ec757dac8 = New System.Windows.Forms.ComboBox()
        Me.cc479b2607544a0f8a40e6fddbf96d650 = New System.Windows.Forms.ComboBox()
        Me.c5818d86e8f6106eed1056913b8ae9180 = New System.Windows.Forms.Button()
        Me.c374cfacb0186b572eb8ad6882b5ad1b5 = New System.Windows.Forms.NumericUpDown()
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f = New System.Windows.Forms.NumericUpDown()
        Me.c3901c9c7495cc9be810daa7cb79c4c53 = New System.Windows.Forms.Button()
        Me.c1550d24e45a9d6e590540a423e92a85c = New System.Windows.Forms.CheckBox()
        Me.c480ee2e3e0973efa363da41363e85383 = New System.Windows.Forms.CheckBox()
        Me.cac847303f86f4c4576c0e9bc3c109353 = New System.Windows.Forms.Button()
        Me.c35870df49d8bae22aa249f947bc6f42d = New System.Windows.Forms.CheckBox()
        Me.cea4e58b1a9e9ddfae527ef4fb4857ecb = New System.Windows.Forms.CheckBox()
        Me.c27e8d5c772c8513edb8a76e27297ab56 = New System.Windows.Forms.Button()
        Me.c1b6339fe1e1dcea505486c95bf884b40 = New System.Windows.Forms.CheckBox()
        Me.cadad47f3eeee1e032c94df5c685c19e9 = New System.Windows.Forms.CheckBox()
        Me.c1ce22763c6158a4c1a24660f6a39247a = New System.Windows.Forms.Button()
        Me.c31ee811356f4e3d259357a10e10a0ca6 = New System.Windows.Forms.Button()
        Me.cf5c08f4319596016dc557a8a0ee01f70 = New System.Windows.Forms.CheckBox()
        Me.c0b53ac9721bab76b76993527242e59ea = New System.Windows.Forms.CheckBox()
        Me.cd33f27eae336b4ecd523a72053730584 = New System.Windows.Forms.Button()
        Me.cb73388729fea29980dbe0ac76de57e72 = New System.Windows.Forms.CheckBox()
        Me.c7ba5b3f97f09f10cc5d04077282719cc = New System.Windows.Forms.CheckBox()
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef = New System.Windows.Forms.Button()
        Me.c42194e974569097780c975d1e7b919d0 = New System.Windows.Forms.CheckBox()
        Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303 = New System.Windows.Forms.CheckBox()
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d = New System.Windows.Forms.Button()
        Me.c330b837fb31a9b014d5d2e30ada3730c = New System.Windows.Forms.ComboBox()
        Me.c9d5e761be0fa2e24bdebdc3e06244bc7 = New System.Windows.Forms.ComboBox()
        Me.c1d22f47001487e10acaa7eca67e8d712 = New System.Windows.Forms.Button()
        Me.c04bc388a72dbb34a238af92ac3611143 = New System.Windows.Forms.ComboBox()
        Me.cc6ed2238a9eefd1ec9ad9d2def2f859d = New System.Windows.Forms.ComboBox()
        Me.ce39228919b8859f82773829579103981 = New System.Windows.Forms.ComboBox()
        Me.c134a37098cf0b84c845f0adf8440a824 = New System.Windows.Forms.ComboBox()
        Me.c9a1de75350d7a9d785884332780c2fa6 = New System.Windows.Forms.CheckBox()
        Me.c15d632a90b59114cd8aae948e6965fd8 = New System.Windows.Forms.CheckBox()
        Me.ccc216b9c5b0da9113c2dfc59ea97220d = New System.Windows.Forms.Button()
        Me.c86857ff6ffa9cc0f6b316885ebed104c = New System.Windows.Forms.ComboBox()
        Me.cf9e5f58fffa2f8e95df24c96904b55bf = New System.Windows.Forms.ComboBox()
        Me.cf9d2720b02d52d8cf518995de513d1b4 = New System.Windows.Forms.CheckBox()
        Me.cecfc578873db0b04faa5b6d996776aca = New System.Windows.Forms.CheckBox()
        Me.c759dcf8041e8d33b63abce214cb598e1 = New System.Windows.Forms.Button()
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e = New System.Windows.Forms.CheckBox()
        Me.c10e0501960fa749691628b6bd4e48f66 = New System.Windows.Forms.CheckBox()
        Me.ca19980e2abd991fd5933165987a365d4 = New System.Windows.Forms.Button()
        Me.cdc4bab7e0736845c88959527e13b6481 = New System.Windows.Forms.CheckBox()
        Me.cf64cbfe1b29ffcbe457e194eef309936 = New System.Windows.Forms.CheckBox()
        Me.cbc7f677f180f0b8e5fd55776bd24f995 = New System.Windows.Forms.Button()
        Me.c2054bfd2b5280fa04ed00acfca5c41a5 = New System.Windows.Forms.CheckBox()
        Me.c94cf1147b437a602342c7a2050c76b01 = New System.Windows.Forms.CheckBox()
        Me.c6562b6e2f490a8d2606b591f75c9ed02 = New System.Windows.Forms.CheckBox()
        Me.c44c481ba23ce99aea9fe25542c2cc99b = New System.Windows.Forms.CheckBox()
        Me.c9b002d53bab22234e289025d4fe95d29 = New System.Windows.Forms.CheckBox()
        Me.ce2cbf85e70998e4caf7813201132388d = New System.Windows.Forms.CheckBox()
        Me.cf3cd37c97c37189fd138debc3359599a = New System.Windows.Forms.CheckBox()
        Me.c0da73b413675a30e42a88ed68829e0e4 = New System.Windows.Forms.Button()
        Me.c80d01b02bc27f47e643750f5fd681fd2 = New System.Windows.Forms.CheckBox()
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d = New System.Windows.Forms.CheckBox()
        Me.c776a36770c0ed5308585fa2aedd1001f = New System.Windows.Forms.CheckBox()
        Me.c6bd4ebc58085da38579eb69c0db51a8c = New System.Windows.Forms.CheckBox()
        Me.cbc1498c8f7b26d7fe1c107db0b07909b = New System.Windows.Forms.ComboBox()
        Me.c5474235e37464779c48005a44251c027 = New System.Windows.Forms.ComboBox()
        Me.c6866bf35516bac7e55e44b8d4b1fd93f = New System.Windows.Forms.Button()
        CType(Me.caf1f120442d57f72ef00d58ee918fe00, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c76d69d30bb91c03a0b0e2056e117f205, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c7cde59be3a2991dcd8cf060094cd8d40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ca69c3277b472433e7f6f993b76bd4d1a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c3c66721e1002fc3fd0f16a502c06f16d, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c783bb2723a7b209931458806698970ff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c7d0e32bdc54e98e66bc621fa95372836, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cb2e86ac16b100eb72e8854152571a100.SuspendLayout()
        CType(Me.c374cfacb0186b572eb8ad6882b5ad1b5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb95648e6d2f56be6c81a7a5d2cfbde7f, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c761672ed405b1c7e41d38a32f0508e50
        '
        Me.c761672ed405b1c7e41d38a32f0508e50.Location = New System.Drawing.Point(403, 51)
        Me.c761672ed405b1c7e41d38a32f0508e50.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14767)"
        Me.c761672ed405b1c7e41d38a32f0508e50.Size = New System.Drawing.Size(99, 23)
        Me.c761672ed405b1c7e41d38a32f0508e50.TabIndex = 1
        Me.c761672ed405b1c7e41d38a32f0508e50.TabStop = False
        Me.c761672ed405b1c7e41d38a32f0508e50.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14784)"
        Me.c761672ed405b1c7e41d38a32f0508e50.UseVisualStyleBackColor = True
        '
        'c28526dd2b55933b55e06a245b48e4eb8
        '
        Me.c28526dd2b55933b55e06a245b48e4eb8.Location = New System.Drawing.Point(403, 77)
        Me.c28526dd2b55933b55e06a245b48e4eb8.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(247)"
        Me.c28526dd2b55933b55e06a245b48e4eb8.Size = New System.Drawing.Size(99, 23)
        Me.c28526dd2b55933b55e06a245b48e4eb8.TabIndex = 2
        Me.c28526dd2b55933b55e06a245b48e4eb8.TabStop = False
        Me.c28526dd2b55933b55e06a245b48e4eb8.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(247)"
        Me.c28526dd2b55933b55e06a245b48e4eb8.UseVisualStyleBackColor = True
        '
        'cc5d4e4491804bac32cdaa27d25b93d37
        '
        Me.cc5d4e4491804bac32cdaa27d25b93d37.Location = New System.Drawing.Point(403, 102)
        Me.cc5d4e4491804bac32cdaa27d25b93d37.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(290)"
        Me.cc5d4e4491804bac32cdaa27d25b93d37.Size = New System.Drawing.Size(99, 23)
        Me.cc5d4e4491804bac32cdaa27d25b93d37.TabIndex = 3
        Me.cc5d4e4491804bac32cdaa27d25b93d37.TabStop = False
        Me.cc5d4e4491804bac32cdaa27d25b93d37.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(290)"
        Me.cc5d4e4491804bac32cdaa27d25b93d37.UseVisualStyleBackColor = True
        '
        'c517fbb93277a776b08831c71d831a83d
        '
        Me.c517fbb93277a776b08831c71d831a83d.Location = New System.Drawing.Point(397, 352)
        Me.c517fbb93277a776b08831c71d831a83d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14793)"
        Me.c517fbb93277a776b08831c71d831a83d.Size = New System.Drawing.Size(111, 23)
        Me.c517fbb93277a776b08831c71d831a83d.TabIndex = 4
        Me.c517fbb93277a776b08831c71d831a83d.TabStop = False
        Me.c517fbb93277a776b08831c71d831a83d.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14826)"
        Me.c517fbb93277a776b08831c71d831a83d.UseVisualStyleBackColor = True
        Me.c517fbb93277a776b08831c71d831a83d.Visible = False
        '
        'c7987e88b5e35104ee9350cb8a3791e47
        '
        Me.c7987e88b5e35104ee9350cb8a3791e47.Location = New System.Drawing.Point(397, 375)
        Me.c7987e88b5e35104ee9350cb8a3791e47.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14849)"
        Me.c7987e88b5e35104ee9350cb8a3791e47.Size = New System.Drawing.Size(111, 23)
        Me.c7987e88b5e35104ee9350cb8a3791e47.TabIndex = 5
        Me.c7987e88b5e35104ee9350cb8a3791e47.TabStop = False
        Me.c7987e88b5e35104ee9350cb8a3791e47.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14876)"
        Me.c7987e88b5e35104ee9350cb8a3791e47.UseVisualStyleBackColor = True
        '
        'ca7ae672cf3468312dcd78694802f458e
        '
        Me.ca7ae672cf3468312dcd78694802f458e.Location = New System.Drawing.Point(281, 4)
        Me.ca7ae672cf3468312dcd78694802f458e.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14901)"
        Me.ca7ae672cf3468312dcd78694802f458e.Size = New System.Drawing.Size(56, 23)
        Me.ca7ae672cf3468312dcd78694802f458e.TabIndex = 6
        Me.ca7ae672cf3468312dcd78694802f458e.TabStop = False
        Me.ca7ae672cf3468312dcd78694802f458e.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(396)"
        Me.ca7ae672cf3468312dcd78694802f458e.UseVisualStyleBackColor = True
        '
        'c9320938019d6f8b4b5f4892d44f1c7e7
        '
        Me.c9320938019d6f8b4b5f4892d44f1c7e7.Location = New System.Drawing.Point(9, 6)
        Me.c9320938019d6f8b4b5f4892d44f1c7e7.MaxLength = 512
        Me.c9320938019d6f8b4b5f4892d44f1c7e7.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(407)"
        Me.c9320938019d6f8b4b5f4892d44f1c7e7.Size = New System.Drawing.Size(266, 20)
        Me.c9320938019d6f8b4b5f4892d44f1c7e7.TabIndex = 7
        Me.c9320938019d6f8b4b5f4892d44f1c7e7.TabStop = False
        '
        'c7c7eb657ed48240dc2560c61ec302f62
        '
        Me.c7c7eb657ed48240dc2560c61ec302f62.Location = New System.Drawing.Point(209, 29)
        Me.c7c7eb657ed48240dc2560c61ec302f62.MaxLength = 256
        Me.c7c7eb657ed48240dc2560c61ec302f62.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14920)"
        Me.c7c7eb657ed48240dc2560c61ec302f62.Size = New System.Drawing.Size(187, 20)
        Me.c7c7eb657ed48240dc2560c61ec302f62.TabIndex = 1
        '
        'cad22b9cd15f4031eb13134d7f44f22f1
        '
        Me.cad22b9cd15f4031eb13134d7f44f22f1.Location = New System.Drawing.Point(209, 53)
        Me.cad22b9cd15f4031eb13134d7f44f22f1.MaxLength = 256
        Me.cad22b9cd15f4031eb13134d7f44f22f1.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(14963)"
        Me.cad22b9cd15f4031eb13134d7f44f22f1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.cad22b9cd15f4031eb13134d7f44f22f1.Size = New System.Drawing.Size(187, 20)
        Me.cad22b9cd15f4031eb13134d7f44f22f1.TabIndex = 2
        Me.cad22b9cd15f4031eb13134d7f44f22f1.UseSystemPasswordChar = True
        '
        'c386e81d1e135fe9dea054f5bfef3f782
        '
        Me.c386e81d1e135fe9dea054f5bfef3f782.Location = New System.Drawing.Point(209, 79)
        Me.c386e81d1e135fe9dea054f5bfef3f782.MaxLength = 256
        Me.c386e81d1e135fe9dea054f5bfef3f782.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(486)"
        Me.c386e81d1e135fe9dea054f5bfef3f782.Size = New System.Drawing.Size(187, 20)
        Me.c386e81d1e135fe9dea054f5bfef3f782.TabIndex = 3
        '
        'c72ac2c8a033a2a2d47c38d1240c98afa
        '
        Me.c72ac2c8a033a2a2d47c38d1240c98afa.Location = New System.Drawing.Point(209, 104)
        Me.c72ac2c8a033a2a2d47c38d1240c98afa.MaxLength = 256
        Me.c72ac2c8a033a2a2d47c38d1240c98afa.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(537)"
        Me.c72ac2c8a033a2a2d47c38d1240c98afa.Size = New System.Drawing.Size(187, 20)
        Me.c72ac2c8a033a2a2d47c38d1240c98afa.TabIndex = 4
        '
        'caf1f120442d57f72ef00d58ee918fe00
        '
        Me.caf1f120442d57f72ef00d58ee918fe00.Location = New System.Drawing.Point(270, 355)
        Me.caf1f120442d57f72ef00d58ee918fe00.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.caf1f120442d57f72ef00d58ee918fe00.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15006)"
        Me.caf1f120442d57f72ef00d58ee918fe00.Size = New System.Drawing.Size(48, 20)
        Me.caf1f120442d57f72ef00d58ee918fe00.TabIndex = 14
        Me.caf1f120442d57f72ef00d58ee918fe00.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.caf1f120442d57f72ef00d58ee918fe00.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.caf1f120442d57f72ef00d58ee918fe00.Visible = False
        '
        'c76d69d30bb91c03a0b0e2056e117f205
        '
        Me.c76d69d30bb91c03a0b0e2056e117f205.Location = New System.Drawing.Point(270, 378)
        Me.c76d69d30bb91c03a0b0e2056e117f205.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.c76d69d30bb91c03a0b0e2056e117f205.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15035)"
        Me.c76d69d30bb91c03a0b0e2056e117f205.Size = New System.Drawing.Size(48, 20)
        Me.c76d69d30bb91c03a0b0e2056e117f205.TabIndex = 15
        Me.c76d69d30bb91c03a0b0e2056e117f205.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.c76d69d30bb91c03a0b0e2056e117f205.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cece3455788120eede74f600a41a2eb20
        '
        Me.cece3455788120eede74f600a41a2eb20.Location = New System.Drawing.Point(403, 1)
        Me.cece3455788120eede74f600a41a2eb20.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15060)"
        Me.cece3455788120eede74f600a41a2eb20.Size = New System.Drawing.Size(99, 23)
        Me.cece3455788120eede74f600a41a2eb20.TabIndex = 14
        Me.cece3455788120eede74f600a41a2eb20.TabStop = False
        Me.cece3455788120eede74f600a41a2eb20.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(663)"
        Me.cece3455788120eede74f600a41a2eb20.UseVisualStyleBackColor = True
        Me.cece3455788120eede74f600a41a2eb20.Visible = False
        '
        'c83316a8f22598f3d4a83244560bac94d
        '
        Me.c83316a8f22598f3d4a83244560bac94d.Location = New System.Drawing.Point(319, 1)
        Me.c83316a8f22598f3d4a83244560bac94d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15091)"
        Me.c83316a8f22598f3d4a83244560bac94d.Size = New System.Drawing.Size(78, 23)
        Me.c83316a8f22598f3d4a83244560bac94d.TabIndex = 15
        Me.c83316a8f22598f3d4a83244560bac94d.TabStop = False
        Me.c83316a8f22598f3d4a83244560bac94d.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(701)"
        Me.c83316a8f22598f3d4a83244560bac94d.UseVisualStyleBackColor = True
        Me.c83316a8f22598f3d4a83244560bac94d.Visible = False
        '
        'c7cde59be3a2991dcd8cf060094cd8d40
        '
        Me.c7cde59be3a2991dcd8cf060094cd8d40.Enabled = False
        Me.c7cde59be3a2991dcd8cf060094cd8d40.Location = New System.Drawing.Point(60, 378)
        Me.c7cde59be3a2991dcd8cf060094cd8d40.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15122)"
        Me.c7cde59be3a2991dcd8cf060094cd8d40.ReadOnly = True
        Me.c7cde59be3a2991dcd8cf060094cd8d40.Size = New System.Drawing.Size(48, 20)
        Me.c7cde59be3a2991dcd8cf060094cd8d40.TabIndex = 21
        Me.c7cde59be3a2991dcd8cf060094cd8d40.TabStop = False
        Me.c7cde59be3a2991dcd8cf060094cd8d40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.c7cde59be3a2991dcd8cf060094cd8d40.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'c6ef454ee8b6bc6b9b33bc4942bf71bb9
        '
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.Enabled = False
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.Location = New System.Drawing.Point(60, 355)
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15155)"
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.ReadOnly = True
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.Size = New System.Drawing.Size(48, 20)
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.TabIndex = 20
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.TabStop = False
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9.Visible = False
        '
        'c19486dbcfa80178658359cd06a5c9e13
        '
        Me.c19486dbcfa80178658359cd06a5c9e13.Location = New System.Drawing.Point(8, 104)
        Me.c19486dbcfa80178658359cd06a5c9e13.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(800)"
        Me.c19486dbcfa80178658359cd06a5c9e13.ReadOnly = True
        Me.c19486dbcfa80178658359cd06a5c9e13.Size = New System.Drawing.Size(197, 20)
        Me.c19486dbcfa80178658359cd06a5c9e13.TabIndex = 19
        Me.c19486dbcfa80178658359cd06a5c9e13.TabStop = False
        '
        'cc560afd7e7cbc514890ddcea808ac678
        '
        Me.cc560afd7e7cbc514890ddcea808ac678.Location = New System.Drawing.Point(8, 79)
        Me.cc560afd7e7cbc514890ddcea808ac678.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(859)"
        Me.cc560afd7e7cbc514890ddcea808ac678.ReadOnly = True
        Me.cc560afd7e7cbc514890ddcea808ac678.Size = New System.Drawing.Size(197, 20)
        Me.cc560afd7e7cbc514890ddcea808ac678.TabIndex = 18
        Me.cc560afd7e7cbc514890ddcea808ac678.TabStop = False
        '
        'ccf417fc3912b8adee7f18481a1c18bfe
        '
        Me.ccf417fc3912b8adee7f18481a1c18bfe.Location = New System.Drawing.Point(8, 53)
        Me.ccf417fc3912b8adee7f18481a1c18bfe.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15192)"
        Me.ccf417fc3912b8adee7f18481a1c18bfe.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ccf417fc3912b8adee7f18481a1c18bfe.ReadOnly = True
        Me.ccf417fc3912b8adee7f18481a1c18bfe.Size = New System.Drawing.Size(197, 20)
        Me.ccf417fc3912b8adee7f18481a1c18bfe.TabIndex = 17
        Me.ccf417fc3912b8adee7f18481a1c18bfe.TabStop = False
        Me.ccf417fc3912b8adee7f18481a1c18bfe.UseSystemPasswordChar = True
        '
        'cfaf8419fc5a718960a311ed94740dbc6
        '
        Me.cfaf8419fc5a718960a311ed94740dbc6.Location = New System.Drawing.Point(8, 29)
        Me.cfaf8419fc5a718960a311ed94740dbc6.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15243)"
        Me.cfaf8419fc5a718960a311ed94740dbc6.ReadOnly = True
        Me.cfaf8419fc5a718960a311ed94740dbc6.Size = New System.Drawing.Size(197, 20)
        Me.cfaf8419fc5a718960a311ed94740dbc6.TabIndex = 16
        Me.cfaf8419fc5a718960a311ed94740dbc6.TabStop = False
        '
        'cf2fba274a5cdd45801620220b16f4e5f
        '
        Me.cf2fba274a5cdd45801620220b16f4e5f.Location = New System.Drawing.Point(8, 130)
        Me.cf2fba274a5cdd45801620220b16f4e5f.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(996)"
        Me.cf2fba274a5cdd45801620220b16f4e5f.ReadOnly = True
        Me.cf2fba274a5cdd45801620220b16f4e5f.Size = New System.Drawing.Size(197, 20)
        Me.cf2fba274a5cdd45801620220b16f4e5f.TabIndex = 24
        Me.cf2fba274a5cdd45801620220b16f4e5f.TabStop = False
        '
        'cf970a01304aff78cca1c7634d6a377a9
        '
        Me.cf970a01304aff78cca1c7634d6a377a9.Location = New System.Drawing.Point(209, 130)
        Me.cf970a01304aff78cca1c7634d6a377a9.MaxLength = 256
        Me.cf970a01304aff78cca1c7634d6a377a9.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1037)"
        Me.cf970a01304aff78cca1c7634d6a377a9.Size = New System.Drawing.Size(187, 20)
        Me.cf970a01304aff78cca1c7634d6a377a9.TabIndex = 5
        '
        'c03b5e8e20a1038cabc7ed157272c475e
        '
        Me.c03b5e8e20a1038cabc7ed157272c475e.Location = New System.Drawing.Point(403, 128)
        Me.c03b5e8e20a1038cabc7ed157272c475e.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1070)"
        Me.c03b5e8e20a1038cabc7ed157272c475e.Size = New System.Drawing.Size(99, 23)
        Me.c03b5e8e20a1038cabc7ed157272c475e.TabIndex = 22
        Me.c03b5e8e20a1038cabc7ed157272c475e.TabStop = False
        Me.c03b5e8e20a1038cabc7ed157272c475e.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1070)"
        Me.c03b5e8e20a1038cabc7ed157272c475e.UseVisualStyleBackColor = True
        '
        'cd956e416156e5505d7133f2c9c4f745d
        '
        Me.cd956e416156e5505d7133f2c9c4f745d.Location = New System.Drawing.Point(397, 764)
        Me.cd956e416156e5505d7133f2c9c4f745d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15294)"
        Me.cd956e416156e5505d7133f2c9c4f745d.Size = New System.Drawing.Size(111, 23)
        Me.cd956e416156e5505d7133f2c9c4f745d.TabIndex = 30
        Me.cd956e416156e5505d7133f2c9c4f745d.TabStop = False
        Me.cd956e416156e5505d7133f2c9c4f745d.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15325)"
        Me.cd956e416156e5505d7133f2c9c4f745d.UseVisualStyleBackColor = True
        '
        'ca69c3277b472433e7f6f993b76bd4d1a
        '
        Me.ca69c3277b472433e7f6f993b76bd4d1a.Enabled = False
        Me.ca69c3277b472433e7f6f993b76bd4d1a.Location = New System.Drawing.Point(60, 423)
        Me.ca69c3277b472433e7f6f993b76bd4d1a.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ca69c3277b472433e7f6f993b76bd4d1a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15348)"
        Me.ca69c3277b472433e7f6f993b76bd4d1a.ReadOnly = True
        Me.ca69c3277b472433e7f6f993b76bd4d1a.Size = New System.Drawing.Size(48, 20)
        Me.ca69c3277b472433e7f6f993b76bd4d1a.TabIndex = 35
        Me.ca69c3277b472433e7f6f993b76bd4d1a.TabStop = False
        Me.ca69c3277b472433e7f6f993b76bd4d1a.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ca69c3277b472433e7f6f993b76bd4d1a.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'c3c66721e1002fc3fd0f16a502c06f16d
        '
        Me.c3c66721e1002fc3fd0f16a502c06f16d.Location = New System.Drawing.Point(270, 423)
        Me.c3c66721e1002fc3fd0f16a502c06f16d.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.c3c66721e1002fc3fd0f16a502c06f16d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15401)"
        Me.c3c66721e1002fc3fd0f16a502c06f16d.Size = New System.Drawing.Size(48, 20)
        Me.c3c66721e1002fc3fd0f16a502c06f16d.TabIndex = 17
        Me.c3c66721e1002fc3fd0f16a502c06f16d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.c3c66721e1002fc3fd0f16a502c06f16d.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cc60e56d39e18f0b55a2df7ff1b6131bf
        '
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf.Location = New System.Drawing.Point(397, 420)
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15446)"
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf.Size = New System.Drawing.Size(111, 23)
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf.TabIndex = 33
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf.TabStop = False
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15493)"
        Me.cc60e56d39e18f0b55a2df7ff1b6131bf.UseVisualStyleBackColor = True
        '
        'c1b91efa84d2c7e3c92250f30c559e334
        '
        Me.c1b91efa84d2c7e3c92250f30c559e334.Location = New System.Drawing.Point(397, 442)
        Me.c1b91efa84d2c7e3c92250f30c559e334.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15532)"
        Me.c1b91efa84d2c7e3c92250f30c559e334.Size = New System.Drawing.Size(111, 23)
        Me.c1b91efa84d2c7e3c92250f30c559e334.TabIndex = 54
        Me.c1b91efa84d2c7e3c92250f30c559e334.TabStop = False
        Me.c1b91efa84d2c7e3c92250f30c559e334.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15559)"
        Me.c1b91efa84d2c7e3c92250f30c559e334.UseVisualStyleBackColor = True
        '
        'c2e6d8356e86ca10ff3eabacb487182a9
        '
        Me.c2e6d8356e86ca10ff3eabacb487182a9.Location = New System.Drawing.Point(32, 445)
        Me.c2e6d8356e86ca10ff3eabacb487182a9.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15578)"
        Me.c2e6d8356e86ca10ff3eabacb487182a9.ReadOnly = True
        Me.c2e6d8356e86ca10ff3eabacb487182a9.Size = New System.Drawing.Size(131, 20)
        Me.c2e6d8356e86ca10ff3eabacb487182a9.TabIndex = 56
        Me.c2e6d8356e86ca10ff3eabacb487182a9.TabStop = False
        '
        'c5d4f96c039b5e68df357b94262729e2a
        '
        Me.c5d4f96c039b5e68df357b94262729e2a.Location = New System.Drawing.Point(241, 445)
        Me.c5d4f96c039b5e68df357b94262729e2a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15611)"
        Me.c5d4f96c039b5e68df357b94262729e2a.Size = New System.Drawing.Size(120, 20)
        Me.c5d4f96c039b5e68df357b94262729e2a.TabIndex = 18
        '
        'c783bb2723a7b209931458806698970ff
        '
        Me.c783bb2723a7b209931458806698970ff.Enabled = False
        Me.c783bb2723a7b209931458806698970ff.Location = New System.Drawing.Point(60, 401)
        Me.c783bb2723a7b209931458806698970ff.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1703)"
        Me.c783bb2723a7b209931458806698970ff.ReadOnly = True
        Me.c783bb2723a7b209931458806698970ff.Size = New System.Drawing.Size(48, 20)
        Me.c783bb2723a7b209931458806698970ff.TabIndex = 59
        Me.c783bb2723a7b209931458806698970ff.TabStop = False
        Me.c783bb2723a7b209931458806698970ff.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'c7d0e32bdc54e98e66bc621fa95372836
        '
        Me.c7d0e32bdc54e98e66bc621fa95372836.Location = New System.Drawing.Point(270, 401)
        Me.c7d0e32bdc54e98e66bc621fa95372836.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1744)"
        Me.c7d0e32bdc54e98e66bc621fa95372836.Size = New System.Drawing.Size(48, 20)
        Me.c7d0e32bdc54e98e66bc621fa95372836.TabIndex = 16
        Me.c7d0e32bdc54e98e66bc621fa95372836.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cb0c2652487374a7be47611e71a846568
        '
        Me.cb0c2652487374a7be47611e71a846568.Location = New System.Drawing.Point(397, 398)
        Me.cb0c2652487374a7be47611e71a846568.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1777)"
        Me.cb0c2652487374a7be47611e71a846568.Size = New System.Drawing.Size(111, 23)
        Me.cb0c2652487374a7be47611e71a846568.TabIndex = 57
        Me.cb0c2652487374a7be47611e71a846568.TabStop = False
        Me.cb0c2652487374a7be47611e71a846568.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1777)"
        Me.cb0c2652487374a7be47611e71a846568.UseVisualStyleBackColor = True
        '
        'c1e705c2656a7defca48c39134c6418c6
        '
        Me.c1e705c2656a7defca48c39134c6418c6.Location = New System.Drawing.Point(32, 468)
        Me.c1e705c2656a7defca48c39134c6418c6.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15636)"
        Me.c1e705c2656a7defca48c39134c6418c6.ReadOnly = True
        Me.c1e705c2656a7defca48c39134c6418c6.Size = New System.Drawing.Size(131, 20)
        Me.c1e705c2656a7defca48c39134c6418c6.TabIndex = 77
        Me.c1e705c2656a7defca48c39134c6418c6.TabStop = False
        '
        'c6498c923d8699b767290b3586e7fd0a1
        '
        Me.c6498c923d8699b767290b3586e7fd0a1.Location = New System.Drawing.Point(241, 468)
        Me.c6498c923d8699b767290b3586e7fd0a1.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15673)"
        Me.c6498c923d8699b767290b3586e7fd0a1.Size = New System.Drawing.Size(120, 20)
        Me.c6498c923d8699b767290b3586e7fd0a1.TabIndex = 19
        '
        'c352a2fede608649f2f28fabc5c08f04f
        '
        Me.c352a2fede608649f2f28fabc5c08f04f.Location = New System.Drawing.Point(397, 465)
        Me.c352a2fede608649f2f28fabc5c08f04f.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15702)"
        Me.c352a2fede608649f2f28fabc5c08f04f.Size = New System.Drawing.Size(111, 23)
        Me.c352a2fede608649f2f28fabc5c08f04f.TabIndex = 75
        Me.c352a2fede608649f2f28fabc5c08f04f.TabStop = False
        Me.c352a2fede608649f2f28fabc5c08f04f.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15733)"
        Me.c352a2fede608649f2f28fabc5c08f04f.UseVisualStyleBackColor = True
        '
        'ca2d9f144b7eb8465f1a3707ebc0789de
        '
        Me.ca2d9f144b7eb8465f1a3707ebc0789de.Location = New System.Drawing.Point(397, 190)
        Me.ca2d9f144b7eb8465f1a3707ebc0789de.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15756)"
        Me.ca2d9f144b7eb8465f1a3707ebc0789de.Size = New System.Drawing.Size(111, 23)
        Me.ca2d9f144b7eb8465f1a3707ebc0789de.TabIndex = 78
        Me.ca2d9f144b7eb8465f1a3707ebc0789de.TabStop = False
        Me.ca2d9f144b7eb8465f1a3707ebc0789de.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15783)"
        Me.ca2d9f144b7eb8465f1a3707ebc0789de.UseVisualStyleBackColor = True
        '
        'cb2e86ac16b100eb72e8854152571a100
        '
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c30f207a637b7152dccf463b7be5db646)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c4026ff59937fa264875ffb3a5ecdb4dd)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c641b272339d1e4e09d1dba21b0fa7234)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cf715c9d4ffeba0ece9a5bd18d856434c)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c8e7720a808c607d2aa85aed0afbfc86e)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c3a1631223af2f9dc3d6ee5f1905a6589)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cce932298edfe82f27003fe7a056dfb0a)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c1591b2ec5b949274128e87179716c860)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c07e8a908af62a1a17d0ecb06c6354014)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c670ec9ec655f068fb2ea409f2204ed34)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cf2fba274a5cdd45801620220b16f4e5f)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c761672ed405b1c7e41d38a32f0508e50)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c28526dd2b55933b55e06a245b48e4eb8)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cc5d4e4491804bac32cdaa27d25b93d37)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c7c7eb657ed48240dc2560c61ec302f62)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cad22b9cd15f4031eb13134d7f44f22f1)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c386e81d1e135fe9dea054f5bfef3f782)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c72ac2c8a033a2a2d47c38d1240c98afa)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cfaf8419fc5a718960a311ed94740dbc6)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.ccf417fc3912b8adee7f18481a1c18bfe)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cc560afd7e7cbc514890ddcea808ac678)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c19486dbcfa80178658359cd06a5c9e13)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c03b5e8e20a1038cabc7ed157272c475e)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cf970a01304aff78cca1c7634d6a377a9)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.c83316a8f22598f3d4a83244560bac94d)
        Me.cb2e86ac16b100eb72e8854152571a100.Controls.Add(Me.cece3455788120eede74f600a41a2eb20)
        Me.cb2e86ac16b100eb72e8854152571a100.Location = New System.Drawing.Point(6, 4)
        Me.cb2e86ac16b100eb72e8854152571a100.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(2117)"
        Me.cb2e86ac16b100eb72e8854152571a100.Size = New System.Drawing.Size(597, 157)
        Me.cb2e86ac16b100eb72e8854152571a100.TabIndex = 81
        '
        'c30f207a637b7152dccf463b7be5db646
        '
        Me.c30f207a637b7152dccf463b7be5db646.AutoSize = True
        Me.c30f207a637b7152dccf463b7be5db646.Location = New System.Drawing.Point(516, 128)
        Me.c30f207a637b7152dccf463b7be5db646.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15802)"
        Me.c30f207a637b7152dccf463b7be5db646.Size = New System.Drawing.Size(57, 17)
        Me.c30f207a637b7152dccf463b7be5db646.TabIndex = 187
        Me.c30f207a637b7152dccf463b7be5db646.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15817)"
        Me.c30f207a637b7152dccf463b7be5db646.UseVisualStyleBackColor = True
        '
        'c4026ff59937fa264875ffb3a5ecdb4dd
        '
        Me.c4026ff59937fa264875ffb3a5ecdb4dd.AutoSize = True
        Me.c4026ff59937fa264875ffb3a5ecdb4dd.Location = New System.Drawing.Point(516, 105)
        Me.c4026ff59937fa264875ffb3a5ecdb4dd.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15828)"
        Me.c4026ff59937fa264875ffb3a5ecdb4dd.Size = New System.Drawing.Size(65, 17)
        Me.c4026ff59937fa264875ffb3a5ecdb4dd.TabIndex = 186
        Me.c4026ff59937fa264875ffb3a5ecdb4dd.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15847)"
        Me.c4026ff59937fa264875ffb3a5ecdb4dd.UseVisualStyleBackColor = True
        '
        'c641b272339d1e4e09d1dba21b0fa7234
        '
        Me.c641b272339d1e4e09d1dba21b0fa7234.AutoSize = True
        Me.c641b272339d1e4e09d1dba21b0fa7234.Location = New System.Drawing.Point(516, 85)
        Me.c641b272339d1e4e09d1dba21b0fa7234.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15862)"
        Me.c641b272339d1e4e09d1dba21b0fa7234.Size = New System.Drawing.Size(69, 17)
        Me.c641b272339d1e4e09d1dba21b0fa7234.TabIndex = 185
        Me.c641b272339d1e4e09d1dba21b0fa7234.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15881)"
        Me.c641b272339d1e4e09d1dba21b0fa7234.UseVisualStyleBackColor = True
        '
        'cf715c9d4ffeba0ece9a5bd18d856434c
        '
        Me.cf715c9d4ffeba0ece9a5bd18d856434c.AutoSize = True
        Me.cf715c9d4ffeba0ece9a5bd18d856434c.Location = New System.Drawing.Point(516, 65)
        Me.cf715c9d4ffeba0ece9a5bd18d856434c.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15896)"
        Me.cf715c9d4ffeba0ece9a5bd18d856434c.Size = New System.Drawing.Size(42, 17)
        Me.cf715c9d4ffeba0ece9a5bd18d856434c.TabIndex = 184
        Me.cf715c9d4ffeba0ece9a5bd18d856434c.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15909)"
        Me.cf715c9d4ffeba0ece9a5bd18d856434c.UseVisualStyleBackColor = True
        '
        'c8e7720a808c607d2aa85aed0afbfc86e
        '
        Me.c8e7720a808c607d2aa85aed0afbfc86e.AutoSize = True
        Me.c8e7720a808c607d2aa85aed0afbfc86e.Location = New System.Drawing.Point(516, 45)
        Me.c8e7720a808c607d2aa85aed0afbfc86e.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15918)"
        Me.c8e7720a808c607d2aa85aed0afbfc86e.Size = New System.Drawing.Size(52, 17)
        Me.c8e7720a808c607d2aa85aed0afbfc86e.TabIndex = 183
        Me.c8e7720a808c607d2aa85aed0afbfc86e.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15933)"
        Me.c8e7720a808c607d2aa85aed0afbfc86e.UseVisualStyleBackColor = True
        '
        'c3a1631223af2f9dc3d6ee5f1905a6589
        '
        Me.c3a1631223af2f9dc3d6ee5f1905a6589.AutoSize = True
        Me.c3a1631223af2f9dc3d6ee5f1905a6589.Location = New System.Drawing.Point(516, 25)
        Me.c3a1631223af2f9dc3d6ee5f1905a6589.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15944)"
        Me.c3a1631223af2f9dc3d6ee5f1905a6589.Size = New System.Drawing.Size(51, 17)
        Me.c3a1631223af2f9dc3d6ee5f1905a6589.TabIndex = 182
        Me.c3a1631223af2f9dc3d6ee5f1905a6589.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15959)"
        Me.c3a1631223af2f9dc3d6ee5f1905a6589.UseVisualStyleBackColor = True
        '
        'cce932298edfe82f27003fe7a056dfb0a
        '
        Me.cce932298edfe82f27003fe7a056dfb0a.AutoSize = True
        Me.cce932298edfe82f27003fe7a056dfb0a.Location = New System.Drawing.Point(516, 5)
        Me.cce932298edfe82f27003fe7a056dfb0a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15970)"
        Me.cce932298edfe82f27003fe7a056dfb0a.Size = New System.Drawing.Size(80, 17)
        Me.cce932298edfe82f27003fe7a056dfb0a.TabIndex = 181
        Me.cce932298edfe82f27003fe7a056dfb0a.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(15995)"
        Me.cce932298edfe82f27003fe7a056dfb0a.UseVisualStyleBackColor = True
        '
        'c1591b2ec5b949274128e87179716c860
        '
        Me.c1591b2ec5b949274128e87179716c860.Location = New System.Drawing.Point(403, 1)
        Me.c1591b2ec5b949274128e87179716c860.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16016)"
        Me.c1591b2ec5b949274128e87179716c860.Size = New System.Drawing.Size(99, 23)
        Me.c1591b2ec5b949274128e87179716c860.TabIndex = 180
        Me.c1591b2ec5b949274128e87179716c860.TabStop = False
        Me.c1591b2ec5b949274128e87179716c860.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16047)"
        Me.c1591b2ec5b949274128e87179716c860.UseVisualStyleBackColor = True
        '
        'c07e8a908af62a1a17d0ecb06c6354014
        '
        Me.c07e8a908af62a1a17d0ecb06c6354014.Location = New System.Drawing.Point(403, 2)
        Me.c07e8a908af62a1a17d0ecb06c6354014.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16076)"
        Me.c07e8a908af62a1a17d0ecb06c6354014.Size = New System.Drawing.Size(99, 23)
        Me.c07e8a908af62a1a17d0ecb06c6354014.TabIndex = 179
        Me.c07e8a908af62a1a17d0ecb06c6354014.TabStop = False
        Me.c07e8a908af62a1a17d0ecb06c6354014.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16101)"
        Me.c07e8a908af62a1a17d0ecb06c6354014.UseVisualStyleBackColor = True
        Me.c07e8a908af62a1a17d0ecb06c6354014.Visible = False
        '
        'c670ec9ec655f068fb2ea409f2204ed34
        '
        Me.c670ec9ec655f068fb2ea409f2204ed34.Location = New System.Drawing.Point(336, 0)
        Me.c670ec9ec655f068fb2ea409f2204ed34.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16120)"
        Me.c670ec9ec655f068fb2ea409f2204ed34.Size = New System.Drawing.Size(60, 23)
        Me.c670ec9ec655f068fb2ea409f2204ed34.TabIndex = 178
        Me.c670ec9ec655f068fb2ea409f2204ed34.TabStop = False
        Me.c670ec9ec655f068fb2ea409f2204ed34.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16143)"
        Me.c670ec9ec655f068fb2ea409f2204ed34.UseVisualStyleBackColor = True
        '
        'c4a0dbd9a9bc38bf1e4a9510eee03fec1
        '
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1.Location = New System.Drawing.Point(403, 26)
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16158)"
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1.Size = New System.Drawing.Size(99, 23)
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1.TabIndex = 0
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1.TabStop = False
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16175)"
        Me.c4a0dbd9a9bc38bf1e4a9510eee03fec1.UseVisualStyleBackColor = True
        '
        'c4555f274862d2df9adbfb1427e9283c7
        '
        Me.c4555f274862d2df9adbfb1427e9283c7.Location = New System.Drawing.Point(397, 260)
        Me.c4555f274862d2df9adbfb1427e9283c7.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16184)"
        Me.c4555f274862d2df9adbfb1427e9283c7.Size = New System.Drawing.Size(111, 23)
        Me.c4555f274862d2df9adbfb1427e9283c7.TabIndex = 82
        Me.c4555f274862d2df9adbfb1427e9283c7.TabStop = False
        Me.c4555f274862d2df9adbfb1427e9283c7.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16184)"
        Me.c4555f274862d2df9adbfb1427e9283c7.UseVisualStyleBackColor = True
        '
        'c164a5eb0148932b0eb69f3f05ed6960a
        '
        Me.c164a5eb0148932b0eb69f3f05ed6960a.Location = New System.Drawing.Point(32, 536)
        Me.c164a5eb0148932b0eb69f3f05ed6960a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16203)"
        Me.c164a5eb0148932b0eb69f3f05ed6960a.ReadOnly = True
        Me.c164a5eb0148932b0eb69f3f05ed6960a.Size = New System.Drawing.Size(131, 20)
        Me.c164a5eb0148932b0eb69f3f05ed6960a.TabIndex = 87
        Me.c164a5eb0148932b0eb69f3f05ed6960a.TabStop = False
        '
        'c42bcc80f34be623f5abee2bb352345d3
        '
        Me.c42bcc80f34be623f5abee2bb352345d3.Location = New System.Drawing.Point(241, 537)
        Me.c42bcc80f34be623f5abee2bb352345d3.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16238)"
        Me.c42bcc80f34be623f5abee2bb352345d3.Size = New System.Drawing.Size(120, 20)
        Me.c42bcc80f34be623f5abee2bb352345d3.TabIndex = 22
        '
        'cfe297edf7826a0c17a138373f36d183c
        '
        Me.cfe297edf7826a0c17a138373f36d183c.Location = New System.Drawing.Point(397, 534)
        Me.cfe297edf7826a0c17a138373f36d183c.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16265)"
        Me.cfe297edf7826a0c17a138373f36d183c.Size = New System.Drawing.Size(111, 23)
        Me.cfe297edf7826a0c17a138373f36d183c.TabIndex = 85
        Me.cfe297edf7826a0c17a138373f36d183c.TabStop = False
        Me.cfe297edf7826a0c17a138373f36d183c.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16294)"
        Me.cfe297edf7826a0c17a138373f36d183c.UseVisualStyleBackColor = True
        '
        'ce3e36d0f162ee5b26d786a4fd7be645a
        '
        Me.ce3e36d0f162ee5b26d786a4fd7be645a.Location = New System.Drawing.Point(397, 237)
        Me.ce3e36d0f162ee5b26d786a4fd7be645a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16315)"
        Me.ce3e36d0f162ee5b26d786a4fd7be645a.Size = New System.Drawing.Size(111, 23)
        Me.ce3e36d0f162ee5b26d786a4fd7be645a.TabIndex = 91
        Me.ce3e36d0f162ee5b26d786a4fd7be645a.TabStop = False
        Me.ce3e36d0f162ee5b26d786a4fd7be645a.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16315)"
        Me.ce3e36d0f162ee5b26d786a4fd7be645a.UseVisualStyleBackColor = True
        '
        'c132d4c1338c9782f02e8d61108f9702e
        '
        Me.c132d4c1338c9782f02e8d61108f9702e.Location = New System.Drawing.Point(32, 559)
        Me.c132d4c1338c9782f02e8d61108f9702e.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16326)"
        Me.c132d4c1338c9782f02e8d61108f9702e.ReadOnly = True
        Me.c132d4c1338c9782f02e8d61108f9702e.Size = New System.Drawing.Size(131, 20)
        Me.c132d4c1338c9782f02e8d61108f9702e.TabIndex = 96
        Me.c132d4c1338c9782f02e8d61108f9702e.TabStop = False
        '
        'c16124bc5a053afc17db48e315ce580d0
        '
        Me.c16124bc5a053afc17db48e315ce580d0.Location = New System.Drawing.Point(241, 560)
        Me.c16124bc5a053afc17db48e315ce580d0.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16351)"
        Me.c16124bc5a053afc17db48e315ce580d0.Size = New System.Drawing.Size(120, 20)
        Me.c16124bc5a053afc17db48e315ce580d0.TabIndex = 23
        '
        'cc6b302e5104cc90962a3ac65f66ec3f7
        '
        Me.cc6b302e5104cc90962a3ac65f66ec3f7.Location = New System.Drawing.Point(397, 557)
        Me.cc6b302e5104cc90962a3ac65f66ec3f7.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16368)"
        Me.cc6b302e5104cc90962a3ac65f66ec3f7.Size = New System.Drawing.Size(111, 23)
        Me.cc6b302e5104cc90962a3ac65f66ec3f7.TabIndex = 94
        Me.cc6b302e5104cc90962a3ac65f66ec3f7.TabStop = False
        Me.cc6b302e5104cc90962a3ac65f66ec3f7.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16387)"
        Me.cc6b302e5104cc90962a3ac65f66ec3f7.UseVisualStyleBackColor = True
        '
        'c3d0abf02cc7672faf86e08a275aa9895
        '
        Me.c3d0abf02cc7672faf86e08a275aa9895.AutoSize = True
        Me.c3d0abf02cc7672faf86e08a275aa9895.Location = New System.Drawing.Point(290, 723)
        Me.c3d0abf02cc7672faf86e08a275aa9895.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16418)"
        Me.c3d0abf02cc7672faf86e08a275aa9895.Size = New System.Drawing.Size(15, 14)
        Me.c3d0abf02cc7672faf86e08a275aa9895.TabIndex = 29
        Me.c3d0abf02cc7672faf86e08a275aa9895.UseVisualStyleBackColor = True
        '
        'c77b898cb73e4b627e31065a1aaa36c82
        '
        Me.c77b898cb73e4b627e31065a1aaa36c82.Location = New System.Drawing.Point(397, 718)
        Me.c77b898cb73e4b627e31065a1aaa36c82.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16437)"
        Me.c77b898cb73e4b627e31065a1aaa36c82.Size = New System.Drawing.Size(111, 23)
        Me.c77b898cb73e4b627e31065a1aaa36c82.TabIndex = 98
        Me.c77b898cb73e4b627e31065a1aaa36c82.TabStop = False
        Me.c77b898cb73e4b627e31065a1aaa36c82.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16458)"
        Me.c77b898cb73e4b627e31065a1aaa36c82.UseVisualStyleBackColor = True
        '
        'c53e129a260943fa63faaafea82571a9f
        '
        Me.c53e129a260943fa63faaafea82571a9f.AutoSize = True
        Me.c53e129a260943fa63faaafea82571a9f.Enabled = False
        Me.c53e129a260943fa63faaafea82571a9f.Location = New System.Drawing.Point(93, 723)
        Me.c53e129a260943fa63faaafea82571a9f.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16471)"
        Me.c53e129a260943fa63faaafea82571a9f.Size = New System.Drawing.Size(15, 14)
        Me.c53e129a260943fa63faaafea82571a9f.TabIndex = 99
        Me.c53e129a260943fa63faaafea82571a9f.TabStop = False
        Me.c53e129a260943fa63faaafea82571a9f.UseVisualStyleBackColor = True
        '
        'c6e3be7ea52d2227492fed401023caabe
        '
        Me.c6e3be7ea52d2227492fed401023caabe.AutoSize = True
        Me.c6e3be7ea52d2227492fed401023caabe.Enabled = False
        Me.c6e3be7ea52d2227492fed401023caabe.Location = New System.Drawing.Point(93, 746)
        Me.c6e3be7ea52d2227492fed401023caabe.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1344)"
        Me.c6e3be7ea52d2227492fed401023caabe.Size = New System.Drawing.Size(15, 14)
        Me.c6e3be7ea52d2227492fed401023caabe.TabIndex = 102
        Me.c6e3be7ea52d2227492fed401023caabe.TabStop = False
        Me.c6e3be7ea52d2227492fed401023caabe.UseVisualStyleBackColor = True
        '
        'c272ab10782638c04032f921d244ab193
        '
        Me.c272ab10782638c04032f921d244ab193.Location = New System.Drawing.Point(397, 741)
        Me.c272ab10782638c04032f921d244ab193.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16498)"
        Me.c272ab10782638c04032f921d244ab193.Size = New System.Drawing.Size(111, 23)
        Me.c272ab10782638c04032f921d244ab193.TabIndex = 101
        Me.c272ab10782638c04032f921d244ab193.TabStop = False
        Me.c272ab10782638c04032f921d244ab193.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1378)"
        Me.c272ab10782638c04032f921d244ab193.UseVisualStyleBackColor = True
        '
        'c4d8b6df9db7ce995999cbf0c70f346cd
        '
        Me.c4d8b6df9db7ce995999cbf0c70f346cd.AutoSize = True
        Me.c4d8b6df9db7ce995999cbf0c70f346cd.Location = New System.Drawing.Point(290, 746)
        Me.c4d8b6df9db7ce995999cbf0c70f346cd.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1365)"
        Me.c4d8b6df9db7ce995999cbf0c70f346cd.Size = New System.Drawing.Size(15, 14)
        Me.c4d8b6df9db7ce995999cbf0c70f346cd.TabIndex = 30
        Me.c4d8b6df9db7ce995999cbf0c70f346cd.UseVisualStyleBackColor = True
        '
        'c6ba90328ca600ee9cce7fca16c736beb
        '
        Me.c6ba90328ca600ee9cce7fca16c736beb.AutoSize = True
        Me.c6ba90328ca600ee9cce7fca16c736beb.Enabled = False
        Me.c6ba90328ca600ee9cce7fca16c736beb.Location = New System.Drawing.Point(93, 242)
        Me.c6ba90328ca600ee9cce7fca16c736beb.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16513)"
        Me.c6ba90328ca600ee9cce7fca16c736beb.Size = New System.Drawing.Size(15, 14)
        Me.c6ba90328ca600ee9cce7fca16c736beb.TabIndex = 104
        Me.c6ba90328ca600ee9cce7fca16c736beb.TabStop = False
        Me.c6ba90328ca600ee9cce7fca16c736beb.UseVisualStyleBackColor = True
        '
        'c447d1e45994365b151646940682ead4a
        '
        Me.c447d1e45994365b151646940682ead4a.AutoSize = True
        Me.c447d1e45994365b151646940682ead4a.Location = New System.Drawing.Point(290, 242)
        Me.c447d1e45994365b151646940682ead4a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16538)"
        Me.c447d1e45994365b151646940682ead4a.Size = New System.Drawing.Size(15, 14)
        Me.c447d1e45994365b151646940682ead4a.TabIndex = 9
        Me.c447d1e45994365b151646940682ead4a.UseVisualStyleBackColor = True
        '
        'c68c4bf71435d9d907dd1a8b155690dec
        '
        Me.c68c4bf71435d9d907dd1a8b155690dec.AutoSize = True
        Me.c68c4bf71435d9d907dd1a8b155690dec.Enabled = False
        Me.c68c4bf71435d9d907dd1a8b155690dec.Location = New System.Drawing.Point(93, 265)
        Me.c68c4bf71435d9d907dd1a8b155690dec.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16555)"
        Me.c68c4bf71435d9d907dd1a8b155690dec.Size = New System.Drawing.Size(15, 14)
        Me.c68c4bf71435d9d907dd1a8b155690dec.TabIndex = 106
        Me.c68c4bf71435d9d907dd1a8b155690dec.TabStop = False
        Me.c68c4bf71435d9d907dd1a8b155690dec.UseVisualStyleBackColor = True
        '
        'c9fed8a3d00668bc9dc0d8f27a3d284f7
        '
        Me.c9fed8a3d00668bc9dc0d8f27a3d284f7.AutoSize = True
        Me.c9fed8a3d00668bc9dc0d8f27a3d284f7.Location = New System.Drawing.Point(290, 265)
        Me.c9fed8a3d00668bc9dc0d8f27a3d284f7.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16588)"
        Me.c9fed8a3d00668bc9dc0d8f27a3d284f7.Size = New System.Drawing.Size(15, 14)
        Me.c9fed8a3d00668bc9dc0d8f27a3d284f7.TabIndex = 10
        Me.c9fed8a3d00668bc9dc0d8f27a3d284f7.UseVisualStyleBackColor = True
        '
        'ca78189b19afae78b3e2f3a2d5d9ab013
        '
        Me.ca78189b19afae78b3e2f3a2d5d9ab013.Location = New System.Drawing.Point(397, 787)
        Me.ca78189b19afae78b3e2f3a2d5d9ab013.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16613)"
        Me.ca78189b19afae78b3e2f3a2d5d9ab013.Size = New System.Drawing.Size(111, 23)
        Me.ca78189b19afae78b3e2f3a2d5d9ab013.TabIndex = 109
        Me.ca78189b19afae78b3e2f3a2d5d9ab013.TabStop = False
        Me.ca78189b19afae78b3e2f3a2d5d9ab013.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16642)"
        Me.ca78189b19afae78b3e2f3a2d5d9ab013.UseVisualStyleBackColor = True
        '
        'c1e5ac52236a2581bb463122e4e682a61
        '
        Me.c1e5ac52236a2581bb463122e4e682a61.Location = New System.Drawing.Point(397, 580)
        Me.c1e5ac52236a2581bb463122e4e682a61.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16663)"
        Me.c1e5ac52236a2581bb463122e4e682a61.Size = New System.Drawing.Size(111, 23)
        Me.c1e5ac52236a2581bb463122e4e682a61.TabIndex = 112
        Me.c1e5ac52236a2581bb463122e4e682a61.TabStop = False
        Me.c1e5ac52236a2581bb463122e4e682a61.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16694)"
        Me.c1e5ac52236a2581bb463122e4e682a61.UseVisualStyleBackColor = True
        '
        'cd93de16f9f80e4272193733e7d7886ee
        '
        Me.cd93de16f9f80e4272193733e7d7886ee.FormattingEnabled = True
        Me.cd93de16f9f80e4272193733e7d7886ee.Location = New System.Drawing.Point(241, 582)
        Me.cd93de16f9f80e4272193733e7d7886ee.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16717)"
        Me.cd93de16f9f80e4272193733e7d7886ee.Size = New System.Drawing.Size(120, 21)
        Me.cd93de16f9f80e4272193733e7d7886ee.TabIndex = 24
        '
        'c246e1d7bd1dd3b6825af175b79d59562
        '
        Me.c246e1d7bd1dd3b6825af175b79d59562.Enabled = False
        Me.c246e1d7bd1dd3b6825af175b79d59562.FormattingEnabled = True
        Me.c246e1d7bd1dd3b6825af175b79d59562.Location = New System.Drawing.Point(32, 582)
        Me.c246e1d7bd1dd3b6825af175b79d59562.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16746)"
        Me.c246e1d7bd1dd3b6825af175b79d59562.Size = New System.Drawing.Size(131, 21)
        Me.c246e1d7bd1dd3b6825af175b79d59562.TabIndex = 114
        Me.c246e1d7bd1dd3b6825af175b79d59562.TabStop = False
        '
        'ce7f8688108a321eba790ba20770ba975
        '
        Me.ce7f8688108a321eba790ba20770ba975.AutoSize = True
        Me.ce7f8688108a321eba790ba20770ba975.Enabled = False
        Me.ce7f8688108a321eba790ba20770ba975.Location = New System.Drawing.Point(93, 195)
        Me.ce7f8688108a321eba790ba20770ba975.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16783)"
        Me.ce7f8688108a321eba790ba20770ba975.Size = New System.Drawing.Size(15, 14)
        Me.ce7f8688108a321eba790ba20770ba975.TabIndex = 116
        Me.ce7f8688108a321eba790ba20770ba975.TabStop = False
        Me.ce7f8688108a321eba790ba20770ba975.UseVisualStyleBackColor = True
        '
        'c15169b12af5e780474e8f0e98476cf1d
        '
        Me.c15169b12af5e780474e8f0e98476cf1d.AutoSize = True
        Me.c15169b12af5e780474e8f0e98476cf1d.Location = New System.Drawing.Point(290, 195)
        Me.c15169b12af5e780474e8f0e98476cf1d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16816)"
        Me.c15169b12af5e780474e8f0e98476cf1d.Size = New System.Drawing.Size(15, 14)
        Me.c15169b12af5e780474e8f0e98476cf1d.TabIndex = 7
        Me.c15169b12af5e780474e8f0e98476cf1d.UseVisualStyleBackColor = True
        '
        'c929e1221ed539bb6aa8b7841687dd07a
        '
        Me.c929e1221ed539bb6aa8b7841687dd07a.Enabled = False
        Me.c929e1221ed539bb6aa8b7841687dd07a.FormattingEnabled = True
        Me.c929e1221ed539bb6aa8b7841687dd07a.Location = New System.Drawing.Point(32, 605)
        Me.c929e1221ed539bb6aa8b7841687dd07a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16841)"
        Me.c929e1221ed539bb6aa8b7841687dd07a.Size = New System.Drawing.Size(131, 21)
        Me.c929e1221ed539bb6aa8b7841687dd07a.TabIndex = 119
        Me.c929e1221ed539bb6aa8b7841687dd07a.TabStop = False
        '
        'c255df253025df2153c9d6d51a5257ae6
        '
        Me.c255df253025df2153c9d6d51a5257ae6.FormattingEnabled = True
        Me.c255df253025df2153c9d6d51a5257ae6.Location = New System.Drawing.Point(241, 605)
        Me.c255df253025df2153c9d6d51a5257ae6.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16874)"
        Me.c255df253025df2153c9d6d51a5257ae6.Size = New System.Drawing.Size(120, 21)
        Me.c255df253025df2153c9d6d51a5257ae6.TabIndex = 25
        '
        'c76c5375ebb67dab2d93364265c62724e
        '
        Me.c76c5375ebb67dab2d93364265c62724e.Location = New System.Drawing.Point(397, 603)
        Me.c76c5375ebb67dab2d93364265c62724e.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16899)"
        Me.c76c5375ebb67dab2d93364265c62724e.Size = New System.Drawing.Size(111, 23)
        Me.c76c5375ebb67dab2d93364265c62724e.TabIndex = 117
        Me.c76c5375ebb67dab2d93364265c62724e.TabStop = False
        Me.c76c5375ebb67dab2d93364265c62724e.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16926)"
        Me.c76c5375ebb67dab2d93364265c62724e.UseVisualStyleBackColor = True
        '
        'c1db7583a47451a9c3bb3f26d1c4c9b9f
        '
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.AutoSize = True
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.Enabled = False
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.Location = New System.Drawing.Point(93, 700)
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16945)"
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.Size = New System.Drawing.Size(15, 14)
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.TabIndex = 122
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.TabStop = False
        Me.c1db7583a47451a9c3bb3f26d1c4c9b9f.UseVisualStyleBackColor = True
        '
        'ccc8f7d517fe4c6fe9575d37a99a768fc
        '
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc.Location = New System.Drawing.Point(397, 695)
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(16988)"
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc.Size = New System.Drawing.Size(111, 23)
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc.TabIndex = 121
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc.TabStop = False
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17025)"
        Me.ccc8f7d517fe4c6fe9575d37a99a768fc.UseVisualStyleBackColor = True
        '
        'c2cc1368808130097c75d1df93a2f1e93
        '
        Me.c2cc1368808130097c75d1df93a2f1e93.AutoSize = True
        Me.c2cc1368808130097c75d1df93a2f1e93.Location = New System.Drawing.Point(290, 700)
        Me.c2cc1368808130097c75d1df93a2f1e93.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17054)"
        Me.c2cc1368808130097c75d1df93a2f1e93.Size = New System.Drawing.Size(15, 14)
        Me.c2cc1368808130097c75d1df93a2f1e93.TabIndex = 28
        Me.c2cc1368808130097c75d1df93a2f1e93.UseVisualStyleBackColor = True
        '
        'cac1907dc54bdd54735c6633ee12006c9
        '
        Me.cac1907dc54bdd54735c6633ee12006c9.Enabled = False
        Me.cac1907dc54bdd54735c6633ee12006c9.FormattingEnabled = True
        Me.cac1907dc54bdd54735c6633ee12006c9.Location = New System.Drawing.Point(32, 490)
        Me.cac1907dc54bdd54735c6633ee12006c9.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17089)"
        Me.cac1907dc54bdd54735c6633ee12006c9.Size = New System.Drawing.Size(131, 21)
        Me.cac1907dc54bdd54735c6633ee12006c9.TabIndex = 125
        Me.cac1907dc54bdd54735c6633ee12006c9.TabStop = False
        '
        'cd2958bc2c65410710a64708b57967864
        '
        Me.cd2958bc2c65410710a64708b57967864.FormattingEnabled = True
        Me.cd2958bc2c65410710a64708b57967864.Location = New System.Drawing.Point(241, 490)
        Me.cd2958bc2c65410710a64708b57967864.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17122)"
        Me.cd2958bc2c65410710a64708b57967864.Size = New System.Drawing.Size(120, 21)
        Me.cd2958bc2c65410710a64708b57967864.TabIndex = 20
        '
        'c2f28d08d4b1c48de8deef3b904438cd5
        '
        Me.c2f28d08d4b1c48de8deef3b904438cd5.Location = New System.Drawing.Point(397, 488)
        Me.c2f28d08d4b1c48de8deef3b904438cd5.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17147)"
        Me.c2f28d08d4b1c48de8deef3b904438cd5.Size = New System.Drawing.Size(111, 23)
        Me.c2f28d08d4b1c48de8deef3b904438cd5.TabIndex = 123
        Me.c2f28d08d4b1c48de8deef3b904438cd5.TabStop = False
        Me.c2f28d08d4b1c48de8deef3b904438cd5.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17174)"
        Me.c2f28d08d4b1c48de8deef3b904438cd5.UseVisualStyleBackColor = True
        '
        'c90bf206fea66f8e0c6b388c73ff282aa
        '
        Me.c90bf206fea66f8e0c6b388c73ff282aa.AutoSize = True
        Me.c90bf206fea66f8e0c6b388c73ff282aa.Enabled = False
        Me.c90bf206fea66f8e0c6b388c73ff282aa.Location = New System.Drawing.Point(93, 861)
        Me.c90bf206fea66f8e0c6b388c73ff282aa.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17193)"
        Me.c90bf206fea66f8e0c6b388c73ff282aa.Size = New System.Drawing.Size(15, 14)
        Me.c90bf206fea66f8e0c6b388c73ff282aa.TabIndex = 128
        Me.c90bf206fea66f8e0c6b388c73ff282aa.TabStop = False
        Me.c90bf206fea66f8e0c6b388c73ff282aa.UseVisualStyleBackColor = True
        '
        'c9dca0be3567acb041cbfb29a1348b173
        '
        Me.c9dca0be3567acb041cbfb29a1348b173.AutoSize = True
        Me.c9dca0be3567acb041cbfb29a1348b173.Location = New System.Drawing.Point(290, 861)
        Me.c9dca0be3567acb041cbfb29a1348b173.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17218)"
        Me.c9dca0be3567acb041cbfb29a1348b173.Size = New System.Drawing.Size(15, 14)
        Me.c9dca0be3567acb041cbfb29a1348b173.TabIndex = 35
        Me.c9dca0be3567acb041cbfb29a1348b173.UseVisualStyleBackColor = True
        '
        'c1aa50f49d1f45fccbceadfc24dd59de3
        '
        Me.c1aa50f49d1f45fccbceadfc24dd59de3.Location = New System.Drawing.Point(397, 856)
        Me.c1aa50f49d1f45fccbceadfc24dd59de3.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17235)"
        Me.c1aa50f49d1f45fccbceadfc24dd59de3.Size = New System.Drawing.Size(111, 23)
        Me.c1aa50f49d1f45fccbceadfc24dd59de3.TabIndex = 126
        Me.c1aa50f49d1f45fccbceadfc24dd59de3.TabStop = False
        Me.c1aa50f49d1f45fccbceadfc24dd59de3.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17254)"
        Me.c1aa50f49d1f45fccbceadfc24dd59de3.UseVisualStyleBackColor = True
        '
        'c51f2a17ad8cf65057fa1480ee351a5cc
        '
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.AutoSize = True
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.Enabled = False
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.Location = New System.Drawing.Point(93, 219)
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17265)"
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.Size = New System.Drawing.Size(15, 14)
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.TabIndex = 131
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.TabStop = False
        Me.c51f2a17ad8cf65057fa1480ee351a5cc.UseVisualStyleBackColor = True
        '
        'ce32daf0bb19472d87f502710cd97ecd6
        '
        Me.ce32daf0bb19472d87f502710cd97ecd6.AutoSize = True
        Me.ce32daf0bb19472d87f502710cd97ecd6.Location = New System.Drawing.Point(290, 219)
        Me.ce32daf0bb19472d87f502710cd97ecd6.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17300)"
        Me.ce32daf0bb19472d87f502710cd97ecd6.Size = New System.Drawing.Size(15, 14)
        Me.ce32daf0bb19472d87f502710cd97ecd6.TabIndex = 8
        Me.ce32daf0bb19472d87f502710cd97ecd6.UseVisualStyleBackColor = True
        '
        'c799cd1e9826a2d4bbc21b43409087afb
        '
        Me.c799cd1e9826a2d4bbc21b43409087afb.Location = New System.Drawing.Point(397, 214)
        Me.c799cd1e9826a2d4bbc21b43409087afb.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17327)"
        Me.c799cd1e9826a2d4bbc21b43409087afb.Size = New System.Drawing.Size(111, 23)
        Me.c799cd1e9826a2d4bbc21b43409087afb.TabIndex = 129
        Me.c799cd1e9826a2d4bbc21b43409087afb.TabStop = False
        Me.c799cd1e9826a2d4bbc21b43409087afb.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17356)"
        Me.c799cd1e9826a2d4bbc21b43409087afb.UseVisualStyleBackColor = True
        '
        'c9fe9d76bd3825963119f200c5c03a7bf
        '
        Me.c9fe9d76bd3825963119f200c5c03a7bf.AutoSize = True
        Me.c9fe9d76bd3825963119f200c5c03a7bf.Enabled = False
        Me.c9fe9d76bd3825963119f200c5c03a7bf.Location = New System.Drawing.Point(93, 172)
        Me.c9fe9d76bd3825963119f200c5c03a7bf.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17377)"
        Me.c9fe9d76bd3825963119f200c5c03a7bf.Size = New System.Drawing.Size(15, 14)
        Me.c9fe9d76bd3825963119f200c5c03a7bf.TabIndex = 134
        Me.c9fe9d76bd3825963119f200c5c03a7bf.TabStop = False
        Me.c9fe9d76bd3825963119f200c5c03a7bf.UseVisualStyleBackColor = True
        '
        'ce7319f6614a7cc50076c3854b1fcf8fe
        '
        Me.ce7319f6614a7cc50076c3854b1fcf8fe.AutoSize = True
        Me.ce7319f6614a7cc50076c3854b1fcf8fe.Location = New System.Drawing.Point(290, 172)
        Me.ce7319f6614a7cc50076c3854b1fcf8fe.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17412)"
        Me.ce7319f6614a7cc50076c3854b1fcf8fe.Size = New System.Drawing.Size(15, 14)
        Me.ce7319f6614a7cc50076c3854b1fcf8fe.TabIndex = 6
        Me.ce7319f6614a7cc50076c3854b1fcf8fe.UseVisualStyleBackColor = True
        '
        'cbdccb0d02866d56095151ba1ba040b8b
        '
        Me.cbdccb0d02866d56095151ba1ba040b8b.Location = New System.Drawing.Point(397, 167)
        Me.cbdccb0d02866d56095151ba1ba040b8b.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17439)"
        Me.cbdccb0d02866d56095151ba1ba040b8b.Size = New System.Drawing.Size(111, 23)
        Me.cbdccb0d02866d56095151ba1ba040b8b.TabIndex = 133
        Me.cbdccb0d02866d56095151ba1ba040b8b.TabStop = False
        Me.cbdccb0d02866d56095151ba1ba040b8b.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17468)"
        Me.cbdccb0d02866d56095151ba1ba040b8b.UseVisualStyleBackColor = True
        '
        'cc5e10589f66ed6755ecaeb91402edb19
        '
        Me.cc5e10589f66ed6755ecaeb91402edb19.Location = New System.Drawing.Point(397, 649)
        Me.cc5e10589f66ed6755ecaeb91402edb19.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17489)"
        Me.cc5e10589f66ed6755ecaeb91402edb19.Size = New System.Drawing.Size(111, 23)
        Me.cc5e10589f66ed6755ecaeb91402edb19.TabIndex = 136
        Me.cc5e10589f66ed6755ecaeb91402edb19.TabStop = False
        Me.cc5e10589f66ed6755ecaeb91402edb19.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17514)"
        Me.cc5e10589f66ed6755ecaeb91402edb19.UseVisualStyleBackColor = True
        '
        'cb112852ae6deb58a4bd3422ed2474552
        '
        Me.cb112852ae6deb58a4bd3422ed2474552.AutoSize = True
        Me.cb112852ae6deb58a4bd3422ed2474552.Enabled = False
        Me.cb112852ae6deb58a4bd3422ed2474552.Location = New System.Drawing.Point(93, 655)
        Me.cb112852ae6deb58a4bd3422ed2474552.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17543)"
        Me.cb112852ae6deb58a4bd3422ed2474552.Size = New System.Drawing.Size(15, 14)
        Me.cb112852ae6deb58a4bd3422ed2474552.TabIndex = 138
        Me.cb112852ae6deb58a4bd3422ed2474552.TabStop = False
        Me.cb112852ae6deb58a4bd3422ed2474552.UseVisualStyleBackColor = True
        '
        'c592aef440ea90a1c39d954bb23687ff0
        '
        Me.c592aef440ea90a1c39d954bb23687ff0.AutoSize = True
        Me.c592aef440ea90a1c39d954bb23687ff0.Location = New System.Drawing.Point(290, 655)
        Me.c592aef440ea90a1c39d954bb23687ff0.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17574)"
        Me.c592aef440ea90a1c39d954bb23687ff0.Size = New System.Drawing.Size(15, 14)
        Me.c592aef440ea90a1c39d954bb23687ff0.TabIndex = 27
        Me.c592aef440ea90a1c39d954bb23687ff0.UseVisualStyleBackColor = True
        '
        'cf0fbe1df02cf95b4285f373ec757dac8
        '
        Me.cf0fbe1df02cf95b4285f373ec757dac8.Enabled = False
        Me.cf0fbe1df02cf95b4285f373ec757dac8.FormattingEnabled = True
        Me.cf0fbe1df02cf95b4285f373ec757dac8.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17597)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17612)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17625)"})
        Me.cf0fbe1df02cf95b4285f373ec757dac8.Location = New System.Drawing.Point(32, 628)
        Me.cf0fbe1df02cf95b4285f373ec757dac8.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17638)"
        Me.cf0fbe1df02cf95b4285f373ec757dac8.Size = New System.Drawing.Size(131, 21)
        Me.cf0fbe1df02cf95b4285f373ec757dac8.TabIndex = 141
        Me.cf0fbe1df02cf95b4285f373ec757dac8.TabStop = False
        '
        'cc479b2607544a0f8a40e6fddbf96d650
        '
        Me.cc479b2607544a0f8a40e6fddbf96d650.FormattingEnabled = True
        Me.cc479b2607544a0f8a40e6fddbf96d650.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17597)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17612)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17625)"})
        Me.cc479b2607544a0f8a40e6fddbf96d650.Location = New System.Drawing.Point(241, 628)
        Me.cc479b2607544a0f8a40e6fddbf96d650.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17683)"
        Me.cc479b2607544a0f8a40e6fddbf96d650.Size = New System.Drawing.Size(120, 21)
        Me.cc479b2607544a0f8a40e6fddbf96d650.TabIndex = 26
        '
        'c5818d86e8f6106eed1056913b8ae9180
        '
        Me.c5818d86e8f6106eed1056913b8ae9180.Location = New System.Drawing.Point(397, 626)
        Me.c5818d86e8f6106eed1056913b8ae9180.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17720)"
        Me.c5818d86e8f6106eed1056913b8ae9180.Size = New System.Drawing.Size(111, 23)
        Me.c5818d86e8f6106eed1056913b8ae9180.TabIndex = 140
        Me.c5818d86e8f6106eed1056913b8ae9180.TabStop = False
        Me.c5818d86e8f6106eed1056913b8ae9180.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17759)"
        Me.c5818d86e8f6106eed1056913b8ae9180.UseVisualStyleBackColor = True
        '
        'c374cfacb0186b572eb8ad6882b5ad1b5
        '
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.Enabled = False
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.Location = New System.Drawing.Point(60, 401)
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17788)"
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.ReadOnly = True
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.Size = New System.Drawing.Size(48, 20)
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.TabIndex = 144
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.TabStop = False
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.c374cfacb0186b572eb8ad6882b5ad1b5.Visible = False
        '
        'cb95648e6d2f56be6c81a7a5d2cfbde7f
        '
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f.Location = New System.Drawing.Point(270, 401)
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17817)"
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f.Size = New System.Drawing.Size(48, 20)
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f.TabIndex = 142
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cb95648e6d2f56be6c81a7a5d2cfbde7f.Visible = False
        '
        'c3901c9c7495cc9be810daa7cb79c4c53
        '
        Me.c3901c9c7495cc9be810daa7cb79c4c53.Location = New System.Drawing.Point(397, 398)
        Me.c3901c9c7495cc9be810daa7cb79c4c53.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17838)"
        Me.c3901c9c7495cc9be810daa7cb79c4c53.Size = New System.Drawing.Size(111, 23)
        Me.c3901c9c7495cc9be810daa7cb79c4c53.TabIndex = 143
        Me.c3901c9c7495cc9be810daa7cb79c4c53.TabStop = False
        Me.c3901c9c7495cc9be810daa7cb79c4c53.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17861)"
        Me.c3901c9c7495cc9be810daa7cb79c4c53.UseVisualStyleBackColor = True
        Me.c3901c9c7495cc9be810daa7cb79c4c53.Visible = False
        '
        'c1550d24e45a9d6e590540a423e92a85c
        '
        Me.c1550d24e45a9d6e590540a423e92a85c.AutoSize = True
        Me.c1550d24e45a9d6e590540a423e92a85c.Enabled = False
        Me.c1550d24e45a9d6e590540a423e92a85c.Location = New System.Drawing.Point(93, 885)
        Me.c1550d24e45a9d6e590540a423e92a85c.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17876)"
        Me.c1550d24e45a9d6e590540a423e92a85c.Size = New System.Drawing.Size(15, 14)
        Me.c1550d24e45a9d6e590540a423e92a85c.TabIndex = 147
        Me.c1550d24e45a9d6e590540a423e92a85c.TabStop = False
        Me.c1550d24e45a9d6e590540a423e92a85c.UseVisualStyleBackColor = True
        '
        'c480ee2e3e0973efa363da41363e85383
        '
        Me.c480ee2e3e0973efa363da41363e85383.AutoSize = True
        Me.c480ee2e3e0973efa363da41363e85383.Location = New System.Drawing.Point(290, 885)
        Me.c480ee2e3e0973efa363da41363e85383.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17909)"
        Me.c480ee2e3e0973efa363da41363e85383.Size = New System.Drawing.Size(15, 14)
        Me.c480ee2e3e0973efa363da41363e85383.TabIndex = 36
        Me.c480ee2e3e0973efa363da41363e85383.UseVisualStyleBackColor = True
        '
        'cac847303f86f4c4576c0e9bc3c109353
        '
        Me.cac847303f86f4c4576c0e9bc3c109353.Location = New System.Drawing.Point(397, 880)
        Me.cac847303f86f4c4576c0e9bc3c109353.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17934)"
        Me.cac847303f86f4c4576c0e9bc3c109353.Size = New System.Drawing.Size(111, 23)
        Me.cac847303f86f4c4576c0e9bc3c109353.TabIndex = 146
        Me.cac847303f86f4c4576c0e9bc3c109353.TabStop = False
        Me.cac847303f86f4c4576c0e9bc3c109353.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17961)"
        Me.cac847303f86f4c4576c0e9bc3c109353.UseVisualStyleBackColor = True
        '
        'c35870df49d8bae22aa249f947bc6f42d
        '
        Me.c35870df49d8bae22aa249f947bc6f42d.AutoSize = True
        Me.c35870df49d8bae22aa249f947bc6f42d.Enabled = False
        Me.c35870df49d8bae22aa249f947bc6f42d.Location = New System.Drawing.Point(93, 815)
        Me.c35870df49d8bae22aa249f947bc6f42d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17980)"
        Me.c35870df49d8bae22aa249f947bc6f42d.Size = New System.Drawing.Size(15, 14)
        Me.c35870df49d8bae22aa249f947bc6f42d.TabIndex = 150
        Me.c35870df49d8bae22aa249f947bc6f42d.TabStop = False
        Me.c35870df49d8bae22aa249f947bc6f42d.UseVisualStyleBackColor = True
        '
        'cea4e58b1a9e9ddfae527ef4fb4857ecb
        '
        Me.cea4e58b1a9e9ddfae527ef4fb4857ecb.AutoSize = True
        Me.cea4e58b1a9e9ddfae527ef4fb4857ecb.Location = New System.Drawing.Point(290, 815)
        Me.cea4e58b1a9e9ddfae527ef4fb4857ecb.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18015)"
        Me.cea4e58b1a9e9ddfae527ef4fb4857ecb.Size = New System.Drawing.Size(15, 14)
        Me.cea4e58b1a9e9ddfae527ef4fb4857ecb.TabIndex = 33
        Me.cea4e58b1a9e9ddfae527ef4fb4857ecb.UseVisualStyleBackColor = True
        '
        'c27e8d5c772c8513edb8a76e27297ab56
        '
        Me.c27e8d5c772c8513edb8a76e27297ab56.Location = New System.Drawing.Point(397, 810)
        Me.c27e8d5c772c8513edb8a76e27297ab56.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18042)"
        Me.c27e8d5c772c8513edb8a76e27297ab56.Size = New System.Drawing.Size(111, 23)
        Me.c27e8d5c772c8513edb8a76e27297ab56.TabIndex = 149
        Me.c27e8d5c772c8513edb8a76e27297ab56.TabStop = False
        Me.c27e8d5c772c8513edb8a76e27297ab56.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18071)"
        Me.c27e8d5c772c8513edb8a76e27297ab56.UseVisualStyleBackColor = True
        '
        'c1b6339fe1e1dcea505486c95bf884b40
        '
        Me.c1b6339fe1e1dcea505486c95bf884b40.AutoSize = True
        Me.c1b6339fe1e1dcea505486c95bf884b40.Enabled = False
        Me.c1b6339fe1e1dcea505486c95bf884b40.Location = New System.Drawing.Point(93, 838)
        Me.c1b6339fe1e1dcea505486c95bf884b40.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18092)"
        Me.c1b6339fe1e1dcea505486c95bf884b40.Size = New System.Drawing.Size(15, 14)
        Me.c1b6339fe1e1dcea505486c95bf884b40.TabIndex = 153
        Me.c1b6339fe1e1dcea505486c95bf884b40.TabStop = False
        Me.c1b6339fe1e1dcea505486c95bf884b40.UseVisualStyleBackColor = True
        '
        'cadad47f3eeee1e032c94df5c685c19e9
        '
        Me.cadad47f3eeee1e032c94df5c685c19e9.AutoSize = True
        Me.cadad47f3eeee1e032c94df5c685c19e9.Location = New System.Drawing.Point(290, 838)
        Me.cadad47f3eeee1e032c94df5c685c19e9.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18133)"
        Me.cadad47f3eeee1e032c94df5c685c19e9.Size = New System.Drawing.Size(15, 14)
        Me.cadad47f3eeee1e032c94df5c685c19e9.TabIndex = 34
        Me.cadad47f3eeee1e032c94df5c685c19e9.UseVisualStyleBackColor = True
        '
        'c1ce22763c6158a4c1a24660f6a39247a
        '
        Me.c1ce22763c6158a4c1a24660f6a39247a.Location = New System.Drawing.Point(397, 833)
        Me.c1ce22763c6158a4c1a24660f6a39247a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18166)"
        Me.c1ce22763c6158a4c1a24660f6a39247a.Size = New System.Drawing.Size(111, 23)
        Me.c1ce22763c6158a4c1a24660f6a39247a.TabIndex = 152
        Me.c1ce22763c6158a4c1a24660f6a39247a.TabStop = False
        Me.c1ce22763c6158a4c1a24660f6a39247a.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18201)"
        Me.c1ce22763c6158a4c1a24660f6a39247a.UseVisualStyleBackColor = True
        '
        'c31ee811356f4e3d259357a10e10a0ca6
        '
        Me.c31ee811356f4e3d259357a10e10a0ca6.Location = New System.Drawing.Point(397, 928)
        Me.c31ee811356f4e3d259357a10e10a0ca6.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18228)"
        Me.c31ee811356f4e3d259357a10e10a0ca6.Size = New System.Drawing.Size(111, 23)
        Me.c31ee811356f4e3d259357a10e10a0ca6.TabIndex = 155
        Me.c31ee811356f4e3d259357a10e10a0ca6.TabStop = False
        Me.c31ee811356f4e3d259357a10e10a0ca6.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18257)"
        Me.c31ee811356f4e3d259357a10e10a0ca6.UseVisualStyleBackColor = True
        '
        'cf5c08f4319596016dc557a8a0ee01f70
        '
        Me.cf5c08f4319596016dc557a8a0ee01f70.AutoSize = True
        Me.cf5c08f4319596016dc557a8a0ee01f70.Enabled = False
        Me.cf5c08f4319596016dc557a8a0ee01f70.Location = New System.Drawing.Point(93, 957)
        Me.cf5c08f4319596016dc557a8a0ee01f70.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18278)"
        Me.cf5c08f4319596016dc557a8a0ee01f70.Size = New System.Drawing.Size(15, 14)
        Me.cf5c08f4319596016dc557a8a0ee01f70.TabIndex = 159
        Me.cf5c08f4319596016dc557a8a0ee01f70.TabStop = False
        Me.cf5c08f4319596016dc557a8a0ee01f70.UseVisualStyleBackColor = True
        '
        'c0b53ac9721bab76b76993527242e59ea
        '
        Me.c0b53ac9721bab76b76993527242e59ea.AutoSize = True
        Me.c0b53ac9721bab76b76993527242e59ea.Location = New System.Drawing.Point(290, 957)
        Me.c0b53ac9721bab76b76993527242e59ea.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18321)"
        Me.c0b53ac9721bab76b76993527242e59ea.Size = New System.Drawing.Size(15, 14)
        Me.c0b53ac9721bab76b76993527242e59ea.TabIndex = 39
        Me.c0b53ac9721bab76b76993527242e59ea.UseVisualStyleBackColor = True
        '
        'cd33f27eae336b4ecd523a72053730584
        '
        Me.cd33f27eae336b4ecd523a72053730584.Location = New System.Drawing.Point(397, 952)
        Me.cd33f27eae336b4ecd523a72053730584.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18356)"
        Me.cd33f27eae336b4ecd523a72053730584.Size = New System.Drawing.Size(111, 23)
        Me.cd33f27eae336b4ecd523a72053730584.TabIndex = 158
        Me.cd33f27eae336b4ecd523a72053730584.TabStop = False
        Me.cd33f27eae336b4ecd523a72053730584.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18393)"
        Me.cd33f27eae336b4ecd523a72053730584.UseVisualStyleBackColor = True
        '
        'cb73388729fea29980dbe0ac76de57e72
        '
        Me.cb73388729fea29980dbe0ac76de57e72.AutoSize = True
        Me.cb73388729fea29980dbe0ac76de57e72.Enabled = False
        Me.cb73388729fea29980dbe0ac76de57e72.Location = New System.Drawing.Point(93, 981)
        Me.cb73388729fea29980dbe0ac76de57e72.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18422)"
        Me.cb73388729fea29980dbe0ac76de57e72.Size = New System.Drawing.Size(15, 14)
        Me.cb73388729fea29980dbe0ac76de57e72.TabIndex = 162
        Me.cb73388729fea29980dbe0ac76de57e72.TabStop = False
        Me.cb73388729fea29980dbe0ac76de57e72.UseVisualStyleBackColor = True
        '
        'c7ba5b3f97f09f10cc5d04077282719cc
        '
        Me.c7ba5b3f97f09f10cc5d04077282719cc.AutoSize = True
        Me.c7ba5b3f97f09f10cc5d04077282719cc.Location = New System.Drawing.Point(290, 981)
        Me.c7ba5b3f97f09f10cc5d04077282719cc.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18465)"
        Me.c7ba5b3f97f09f10cc5d04077282719cc.Size = New System.Drawing.Size(15, 14)
        Me.c7ba5b3f97f09f10cc5d04077282719cc.TabIndex = 40
        Me.c7ba5b3f97f09f10cc5d04077282719cc.UseVisualStyleBackColor = True
        '
        'cd20f2692f9ba15c90a7c5934d3d9f1ef
        '
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef.Location = New System.Drawing.Point(397, 976)
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18500)"
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef.Size = New System.Drawing.Size(111, 23)
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef.TabIndex = 161
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef.TabStop = False
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18537)"
        Me.cd20f2692f9ba15c90a7c5934d3d9f1ef.UseVisualStyleBackColor = True
        '
        'c42194e974569097780c975d1e7b919d0
        '
        Me.c42194e974569097780c975d1e7b919d0.AutoSize = True
        Me.c42194e974569097780c975d1e7b919d0.Enabled = False
        Me.c42194e974569097780c975d1e7b919d0.Location = New System.Drawing.Point(93, 909)
        Me.c42194e974569097780c975d1e7b919d0.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18566)"
        Me.c42194e974569097780c975d1e7b919d0.Size = New System.Drawing.Size(15, 14)
        Me.c42194e974569097780c975d1e7b919d0.TabIndex = 165
        Me.c42194e974569097780c975d1e7b919d0.TabStop = False
        Me.c42194e974569097780c975d1e7b919d0.UseVisualStyleBackColor = True
        '
        'c5d0a04cb89c3f9e5faf5f7d0db5bd303
        '
        Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303.AutoSize = True
        Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303.Location = New System.Drawing.Point(290, 909)
        Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18607)"
        Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303.Size = New System.Drawing.Size(15, 14)
        Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303.TabIndex = 163
        Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303.UseVisualStyleBackColor = True
        '
        'c587fbd9b0dc5f4b45ce563ea55f3e90d
        '
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d.Location = New System.Drawing.Point(397, 904)
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18640)"
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d.Size = New System.Drawing.Size(111, 23)
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d.TabIndex = 164
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d.TabStop = False
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18675)"
        Me.c587fbd9b0dc5f4b45ce563ea55f3e90d.UseVisualStyleBackColor = True
        '
        'c330b837fb31a9b014d5d2e30ada3730c
        '
        Me.c330b837fb31a9b014d5d2e30ada3730c.Enabled = False
        Me.c330b837fb31a9b014d5d2e30ada3730c.FormattingEnabled = True
        Me.c330b837fb31a9b014d5d2e30ada3730c.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18704)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18717)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18730)"})
        Me.c330b837fb31a9b014d5d2e30ada3730c.Location = New System.Drawing.Point(32, 513)
        Me.c330b837fb31a9b014d5d2e30ada3730c.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18743)"
        Me.c330b837fb31a9b014d5d2e30ada3730c.Size = New System.Drawing.Size(131, 21)
        Me.c330b837fb31a9b014d5d2e30ada3730c.TabIndex = 168
        Me.c330b837fb31a9b014d5d2e30ada3730c.TabStop = False
        '
        'c9d5e761be0fa2e24bdebdc3e06244bc7
        '
        Me.c9d5e761be0fa2e24bdebdc3e06244bc7.FormattingEnabled = True
        Me.c9d5e761be0fa2e24bdebdc3e06244bc7.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18704)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18717)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18730)"})
        Me.c9d5e761be0fa2e24bdebdc3e06244bc7.Location = New System.Drawing.Point(241, 513)
        Me.c9d5e761be0fa2e24bdebdc3e06244bc7.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18778)"
        Me.c9d5e761be0fa2e24bdebdc3e06244bc7.Size = New System.Drawing.Size(120, 21)
        Me.c9d5e761be0fa2e24bdebdc3e06244bc7.TabIndex = 21
        '
        'c1d22f47001487e10acaa7eca67e8d712
        '
        Me.c1d22f47001487e10acaa7eca67e8d712.Location = New System.Drawing.Point(397, 511)
        Me.c1d22f47001487e10acaa7eca67e8d712.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18805)"
        Me.c1d22f47001487e10acaa7eca67e8d712.Size = New System.Drawing.Size(111, 23)
        Me.c1d22f47001487e10acaa7eca67e8d712.TabIndex = 167
        Me.c1d22f47001487e10acaa7eca67e8d712.TabStop = False
        Me.c1d22f47001487e10acaa7eca67e8d712.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18834)"
        Me.c1d22f47001487e10acaa7eca67e8d712.UseVisualStyleBackColor = True
        '
        'c04bc388a72dbb34a238af92ac3611143
        '
        Me.c04bc388a72dbb34a238af92ac3611143.Enabled = False
        Me.c04bc388a72dbb34a238af92ac3611143.FormattingEnabled = True
        Me.c04bc388a72dbb34a238af92ac3611143.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17597)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17612)"})
        Me.c04bc388a72dbb34a238af92ac3611143.Location = New System.Drawing.Point(33, 766)
        Me.c04bc388a72dbb34a238af92ac3611143.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18857)"
        Me.c04bc388a72dbb34a238af92ac3611143.Size = New System.Drawing.Size(131, 21)
        Me.c04bc388a72dbb34a238af92ac3611143.TabIndex = 170
        Me.c04bc388a72dbb34a238af92ac3611143.TabStop = False
        '
        'cc6ed2238a9eefd1ec9ad9d2def2f859d
        '
        Me.cc6ed2238a9eefd1ec9ad9d2def2f859d.FormattingEnabled = True
        Me.cc6ed2238a9eefd1ec9ad9d2def2f859d.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17597)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17612)"})
        Me.cc6ed2238a9eefd1ec9ad9d2def2f859d.Location = New System.Drawing.Point(242, 766)
        Me.cc6ed2238a9eefd1ec9ad9d2def2f859d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18894)"
        Me.cc6ed2238a9eefd1ec9ad9d2def2f859d.Size = New System.Drawing.Size(120, 21)
        Me.cc6ed2238a9eefd1ec9ad9d2def2f859d.TabIndex = 31
        '
        'ce39228919b8859f82773829579103981
        '
        Me.ce39228919b8859f82773829579103981.Enabled = False
        Me.ce39228919b8859f82773829579103981.FormattingEnabled = True
        Me.ce39228919b8859f82773829579103981.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17597)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17612)"})
        Me.ce39228919b8859f82773829579103981.Location = New System.Drawing.Point(33, 789)
        Me.ce39228919b8859f82773829579103981.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18923)"
        Me.ce39228919b8859f82773829579103981.Size = New System.Drawing.Size(131, 21)
        Me.ce39228919b8859f82773829579103981.TabIndex = 172
        Me.ce39228919b8859f82773829579103981.TabStop = False
        '
        'c134a37098cf0b84c845f0adf8440a824
        '
        Me.c134a37098cf0b84c845f0adf8440a824.FormattingEnabled = True
        Me.c134a37098cf0b84c845f0adf8440a824.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17597)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(17612)"})
        Me.c134a37098cf0b84c845f0adf8440a824.Location = New System.Drawing.Point(242, 789)
        Me.c134a37098cf0b84c845f0adf8440a824.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18958)"
        Me.c134a37098cf0b84c845f0adf8440a824.Size = New System.Drawing.Size(120, 21)
        Me.c134a37098cf0b84c845f0adf8440a824.TabIndex = 32
        '
        'c9a1de75350d7a9d785884332780c2fa6
        '
        Me.c9a1de75350d7a9d785884332780c2fa6.AutoSize = True
        Me.c9a1de75350d7a9d785884332780c2fa6.Enabled = False
        Me.c9a1de75350d7a9d785884332780c2fa6.Location = New System.Drawing.Point(93, 909)
        Me.c9a1de75350d7a9d785884332780c2fa6.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(18985)"
        Me.c9a1de75350d7a9d785884332780c2fa6.Size = New System.Drawing.Size(15, 14)
        Me.c9a1de75350d7a9d785884332780c2fa6.TabIndex = 175
        Me.c9a1de75350d7a9d785884332780c2fa6.TabStop = False
        Me.c9a1de75350d7a9d785884332780c2fa6.UseVisualStyleBackColor = True
        '
        'c15d632a90b59114cd8aae948e6965fd8
        '
        Me.c15d632a90b59114cd8aae948e6965fd8.AutoSize = True
        Me.c15d632a90b59114cd8aae948e6965fd8.Location = New System.Drawing.Point(290, 909)
        Me.c15d632a90b59114cd8aae948e6965fd8.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19028)"
        Me.c15d632a90b59114cd8aae948e6965fd8.Size = New System.Drawing.Size(15, 14)
        Me.c15d632a90b59114cd8aae948e6965fd8.TabIndex = 37
        Me.c15d632a90b59114cd8aae948e6965fd8.UseVisualStyleBackColor = True
        '
        'ccc216b9c5b0da9113c2dfc59ea97220d
        '
        Me.ccc216b9c5b0da9113c2dfc59ea97220d.Location = New System.Drawing.Point(397, 904)
        Me.ccc216b9c5b0da9113c2dfc59ea97220d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19063)"
        Me.ccc216b9c5b0da9113c2dfc59ea97220d.Size = New System.Drawing.Size(111, 23)
        Me.ccc216b9c5b0da9113c2dfc59ea97220d.TabIndex = 174
        Me.ccc216b9c5b0da9113c2dfc59ea97220d.TabStop = False
        Me.ccc216b9c5b0da9113c2dfc59ea97220d.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19100)"
        Me.ccc216b9c5b0da9113c2dfc59ea97220d.UseVisualStyleBackColor = True
        '
        'c86857ff6ffa9cc0f6b316885ebed104c
        '
        Me.c86857ff6ffa9cc0f6b316885ebed104c.Enabled = False
        Me.c86857ff6ffa9cc0f6b316885ebed104c.FormattingEnabled = True
        Me.c86857ff6ffa9cc0f6b316885ebed104c.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19141)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19148)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19157)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19166)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19175)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19184)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19201)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19214)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19227)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19244)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19263)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19278)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19297)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19316)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19333)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19348)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19363)"})
        Me.c86857ff6ffa9cc0f6b316885ebed104c.Location = New System.Drawing.Point(32, 930)
        Me.c86857ff6ffa9cc0f6b316885ebed104c.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19384)"
        Me.c86857ff6ffa9cc0f6b316885ebed104c.Size = New System.Drawing.Size(131, 21)
        Me.c86857ff6ffa9cc0f6b316885ebed104c.TabIndex = 177
        Me.c86857ff6ffa9cc0f6b316885ebed104c.TabStop = False
        '
        'cf9e5f58fffa2f8e95df24c96904b55bf
        '
        Me.cf9e5f58fffa2f8e95df24c96904b55bf.FormattingEnabled = True
        Me.cf9e5f58fffa2f8e95df24c96904b55bf.Items.AddRange(New Object() {"cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19141)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19148)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19157)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19166)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19175)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19184)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19201)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19214)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19227)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19244)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19263)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19278)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19297)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19316)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19333)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19348)", "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19363)"})
        Me.cf9e5f58fffa2f8e95df24c96904b55bf.Location = New System.Drawing.Point(241, 930)
        Me.cf9e5f58fffa2f8e95df24c96904b55bf.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19419)"
        Me.cf9e5f58fffa2f8e95df24c96904b55bf.Size = New System.Drawing.Size(120, 21)
        Me.cf9e5f58fffa2f8e95df24c96904b55bf.TabIndex = 28
        '
        'cf9d2720b02d52d8cf518995de513d1b4
        '
        Me.cf9d2720b02d52d8cf518995de513d1b4.AutoSize = True
        Me.cf9d2720b02d52d8cf518995de513d1b4.Enabled = False
        Me.cf9d2720b02d52d8cf518995de513d1b4.Location = New System.Drawing.Point(93, 288)
        Me.cf9d2720b02d52d8cf518995de513d1b4.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19446)"
        Me.cf9d2720b02d52d8cf518995de513d1b4.Size = New System.Drawing.Size(15, 14)
        Me.cf9d2720b02d52d8cf518995de513d1b4.TabIndex = 180
        Me.cf9d2720b02d52d8cf518995de513d1b4.TabStop = False
        Me.cf9d2720b02d52d8cf518995de513d1b4.UseVisualStyleBackColor = True
        '
        'cecfc578873db0b04faa5b6d996776aca
        '
        Me.cecfc578873db0b04faa5b6d996776aca.AutoSize = True
        Me.cecfc578873db0b04faa5b6d996776aca.Location = New System.Drawing.Point(290, 288)
        Me.cecfc578873db0b04faa5b6d996776aca.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19473)"
        Me.cecfc578873db0b04faa5b6d996776aca.Size = New System.Drawing.Size(15, 14)
        Me.cecfc578873db0b04faa5b6d996776aca.TabIndex = 11
        Me.cecfc578873db0b04faa5b6d996776aca.UseVisualStyleBackColor = True
        '
        'c759dcf8041e8d33b63abce214cb598e1
        '
        Me.c759dcf8041e8d33b63abce214cb598e1.Location = New System.Drawing.Point(397, 283)
        Me.c759dcf8041e8d33b63abce214cb598e1.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19492)"
        Me.c759dcf8041e8d33b63abce214cb598e1.Size = New System.Drawing.Size(111, 23)
        Me.c759dcf8041e8d33b63abce214cb598e1.TabIndex = 179
        Me.c759dcf8041e8d33b63abce214cb598e1.TabStop = False
        Me.c759dcf8041e8d33b63abce214cb598e1.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19513)"
        Me.c759dcf8041e8d33b63abce214cb598e1.UseVisualStyleBackColor = True
        '
        'cccd5bcda951c5eef6b8f7874b2c30f6e
        '
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.AutoSize = True
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.Enabled = False
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.Location = New System.Drawing.Point(93, 311)
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19528)"
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.Size = New System.Drawing.Size(15, 14)
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.TabIndex = 183
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.TabStop = False
        Me.cccd5bcda951c5eef6b8f7874b2c30f6e.UseVisualStyleBackColor = True
        '
        'c10e0501960fa749691628b6bd4e48f66
        '
        Me.c10e0501960fa749691628b6bd4e48f66.AutoSize = True
        Me.c10e0501960fa749691628b6bd4e48f66.Location = New System.Drawing.Point(290, 311)
        Me.c10e0501960fa749691628b6bd4e48f66.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19557)"
        Me.c10e0501960fa749691628b6bd4e48f66.Size = New System.Drawing.Size(15, 14)
        Me.c10e0501960fa749691628b6bd4e48f66.TabIndex = 12
        Me.c10e0501960fa749691628b6bd4e48f66.UseVisualStyleBackColor = True
        '
        'ca19980e2abd991fd5933165987a365d4
        '
        Me.ca19980e2abd991fd5933165987a365d4.Location = New System.Drawing.Point(397, 306)
        Me.ca19980e2abd991fd5933165987a365d4.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19578)"
        Me.ca19980e2abd991fd5933165987a365d4.Size = New System.Drawing.Size(111, 23)
        Me.ca19980e2abd991fd5933165987a365d4.TabIndex = 182
        Me.ca19980e2abd991fd5933165987a365d4.TabStop = False
        Me.ca19980e2abd991fd5933165987a365d4.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19601)"
        Me.ca19980e2abd991fd5933165987a365d4.UseVisualStyleBackColor = True
        '
        'cdc4bab7e0736845c88959527e13b6481
        '
        Me.cdc4bab7e0736845c88959527e13b6481.AutoSize = True
        Me.cdc4bab7e0736845c88959527e13b6481.Enabled = False
        Me.cdc4bab7e0736845c88959527e13b6481.Location = New System.Drawing.Point(93, 357)
        Me.cdc4bab7e0736845c88959527e13b6481.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19618)"
        Me.cdc4bab7e0736845c88959527e13b6481.Size = New System.Drawing.Size(15, 14)
        Me.cdc4bab7e0736845c88959527e13b6481.TabIndex = 186
        Me.cdc4bab7e0736845c88959527e13b6481.TabStop = False
        Me.cdc4bab7e0736845c88959527e13b6481.UseVisualStyleBackColor = True
        '
        'cf64cbfe1b29ffcbe457e194eef309936
        '
        Me.cf64cbfe1b29ffcbe457e194eef309936.AutoSize = True
        Me.cf64cbfe1b29ffcbe457e194eef309936.Location = New System.Drawing.Point(290, 357)
        Me.cf64cbfe1b29ffcbe457e194eef309936.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19643)"
        Me.cf64cbfe1b29ffcbe457e194eef309936.Size = New System.Drawing.Size(15, 14)
        Me.cf64cbfe1b29ffcbe457e194eef309936.TabIndex = 13
        Me.cf64cbfe1b29ffcbe457e194eef309936.UseVisualStyleBackColor = True
        '
        'cbc7f677f180f0b8e5fd55776bd24f995
        '
        Me.cbc7f677f180f0b8e5fd55776bd24f995.Location = New System.Drawing.Point(397, 352)
        Me.cbc7f677f180f0b8e5fd55776bd24f995.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19660)"
        Me.cbc7f677f180f0b8e5fd55776bd24f995.Size = New System.Drawing.Size(111, 23)
        Me.cbc7f677f180f0b8e5fd55776bd24f995.TabIndex = 185
        Me.cbc7f677f180f0b8e5fd55776bd24f995.TabStop = False
        Me.cbc7f677f180f0b8e5fd55776bd24f995.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19679)"
        Me.cbc7f677f180f0b8e5fd55776bd24f995.UseVisualStyleBackColor = True
        '
        'c2054bfd2b5280fa04ed00acfca5c41a5
        '
        Me.c2054bfd2b5280fa04ed00acfca5c41a5.AutoSize = True
        Me.c2054bfd2b5280fa04ed00acfca5c41a5.Location = New System.Drawing.Point(522, 155)
        Me.c2054bfd2b5280fa04ed00acfca5c41a5.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19690)"
        Me.c2054bfd2b5280fa04ed00acfca5c41a5.Size = New System.Drawing.Size(73, 17)
        Me.c2054bfd2b5280fa04ed00acfca5c41a5.TabIndex = 188
        Me.c2054bfd2b5280fa04ed00acfca5c41a5.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19715)"
        Me.c2054bfd2b5280fa04ed00acfca5c41a5.UseVisualStyleBackColor = True
        '
        'c94cf1147b437a602342c7a2050c76b01
        '
        Me.c94cf1147b437a602342c7a2050c76b01.AutoSize = True
        Me.c94cf1147b437a602342c7a2050c76b01.Location = New System.Drawing.Point(522, 178)
        Me.c94cf1147b437a602342c7a2050c76b01.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19736)"
        Me.c94cf1147b437a602342c7a2050c76b01.Size = New System.Drawing.Size(74, 17)
        Me.c94cf1147b437a602342c7a2050c76b01.TabIndex = 189
        Me.c94cf1147b437a602342c7a2050c76b01.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19757)"
        Me.c94cf1147b437a602342c7a2050c76b01.UseVisualStyleBackColor = True
        '
        'c6562b6e2f490a8d2606b591f75c9ed02
        '
        Me.c6562b6e2f490a8d2606b591f75c9ed02.AutoSize = True
        Me.c6562b6e2f490a8d2606b591f75c9ed02.Location = New System.Drawing.Point(522, 201)
        Me.c6562b6e2f490a8d2606b591f75c9ed02.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19774)"
        Me.c6562b6e2f490a8d2606b591f75c9ed02.Size = New System.Drawing.Size(56, 17)
        Me.c6562b6e2f490a8d2606b591f75c9ed02.TabIndex = 190
        Me.c6562b6e2f490a8d2606b591f75c9ed02.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19791)"
        Me.c6562b6e2f490a8d2606b591f75c9ed02.UseVisualStyleBackColor = True
        '
        'c44c481ba23ce99aea9fe25542c2cc99b
        '
        Me.c44c481ba23ce99aea9fe25542c2cc99b.AutoSize = True
        Me.c44c481ba23ce99aea9fe25542c2cc99b.Location = New System.Drawing.Point(522, 224)
        Me.c44c481ba23ce99aea9fe25542c2cc99b.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19804)"
        Me.c44c481ba23ce99aea9fe25542c2cc99b.Size = New System.Drawing.Size(52, 17)
        Me.c44c481ba23ce99aea9fe25542c2cc99b.TabIndex = 191
        Me.c44c481ba23ce99aea9fe25542c2cc99b.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19817)"
        Me.c44c481ba23ce99aea9fe25542c2cc99b.UseVisualStyleBackColor = True
        '
        'c9b002d53bab22234e289025d4fe95d29
        '
        Me.c9b002d53bab22234e289025d4fe95d29.AutoSize = True
        Me.c9b002d53bab22234e289025d4fe95d29.Location = New System.Drawing.Point(522, 247)
        Me.c9b002d53bab22234e289025d4fe95d29.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19826)"
        Me.c9b002d53bab22234e289025d4fe95d29.Size = New System.Drawing.Size(66, 17)
        Me.c9b002d53bab22234e289025d4fe95d29.TabIndex = 192
        Me.c9b002d53bab22234e289025d4fe95d29.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19847)"
        Me.c9b002d53bab22234e289025d4fe95d29.UseVisualStyleBackColor = True
        '
        'ce2cbf85e70998e4caf7813201132388d
        '
        Me.ce2cbf85e70998e4caf7813201132388d.AutoSize = True
        Me.ce2cbf85e70998e4caf7813201132388d.Enabled = False
        Me.ce2cbf85e70998e4caf7813201132388d.Location = New System.Drawing.Point(93, 334)
        Me.ce2cbf85e70998e4caf7813201132388d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19864)"
        Me.ce2cbf85e70998e4caf7813201132388d.Size = New System.Drawing.Size(15, 14)
        Me.ce2cbf85e70998e4caf7813201132388d.TabIndex = 195
        Me.ce2cbf85e70998e4caf7813201132388d.TabStop = False
        Me.ce2cbf85e70998e4caf7813201132388d.UseVisualStyleBackColor = True
        '
        'cf3cd37c97c37189fd138debc3359599a
        '
        Me.cf3cd37c97c37189fd138debc3359599a.AutoSize = True
        Me.cf3cd37c97c37189fd138debc3359599a.Location = New System.Drawing.Point(290, 334)
        Me.cf3cd37c97c37189fd138debc3359599a.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19909)"
        Me.cf3cd37c97c37189fd138debc3359599a.Size = New System.Drawing.Size(15, 14)
        Me.cf3cd37c97c37189fd138debc3359599a.TabIndex = 13
        Me.cf3cd37c97c37189fd138debc3359599a.UseVisualStyleBackColor = True
        '
        'c0da73b413675a30e42a88ed68829e0e4
        '
        Me.c0da73b413675a30e42a88ed68829e0e4.Location = New System.Drawing.Point(397, 329)
        Me.c0da73b413675a30e42a88ed68829e0e4.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19946)"
        Me.c0da73b413675a30e42a88ed68829e0e4.Size = New System.Drawing.Size(111, 23)
        Me.c0da73b413675a30e42a88ed68829e0e4.TabIndex = 194
        Me.c0da73b413675a30e42a88ed68829e0e4.TabStop = False
        Me.c0da73b413675a30e42a88ed68829e0e4.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(19985)"
        Me.c0da73b413675a30e42a88ed68829e0e4.UseVisualStyleBackColor = True
        '
        'c80d01b02bc27f47e643750f5fd681fd2
        '
        Me.c80d01b02bc27f47e643750f5fd681fd2.AutoSize = True
        Me.c80d01b02bc27f47e643750f5fd681fd2.Location = New System.Drawing.Point(522, 270)
        Me.c80d01b02bc27f47e643750f5fd681fd2.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20004)"
        Me.c80d01b02bc27f47e643750f5fd681fd2.Size = New System.Drawing.Size(57, 17)
        Me.c80d01b02bc27f47e643750f5fd681fd2.TabIndex = 196
        Me.c80d01b02bc27f47e643750f5fd681fd2.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20023)"
        Me.c80d01b02bc27f47e643750f5fd681fd2.UseVisualStyleBackColor = True
        '
        'c5b0d03b6122c07a0aaaaa60fd0b4bd0d
        '
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d.AutoSize = True
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d.Location = New System.Drawing.Point(522, 293)
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20038)"
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d.Size = New System.Drawing.Size(106, 17)
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d.TabIndex = 197
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20073)"
        Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d.UseVisualStyleBackColor = True
        '
        'c776a36770c0ed5308585fa2aedd1001f
        '
        Me.c776a36770c0ed5308585fa2aedd1001f.AutoSize = True
        Me.c776a36770c0ed5308585fa2aedd1001f.Location = New System.Drawing.Point(522, 316)
        Me.c776a36770c0ed5308585fa2aedd1001f.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20106)"
        Me.c776a36770c0ed5308585fa2aedd1001f.Size = New System.Drawing.Size(120, 17)
        Me.c776a36770c0ed5308585fa2aedd1001f.TabIndex = 198
        Me.c776a36770c0ed5308585fa2aedd1001f.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20143)"
        Me.c776a36770c0ed5308585fa2aedd1001f.UseVisualStyleBackColor = True
        '
        'c6bd4ebc58085da38579eb69c0db51a8c
        '
        Me.c6bd4ebc58085da38579eb69c0db51a8c.AutoSize = True
        Me.c6bd4ebc58085da38579eb69c0db51a8c.Location = New System.Drawing.Point(522, 339)
        Me.c6bd4ebc58085da38579eb69c0db51a8c.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20180)"
        Me.c6bd4ebc58085da38579eb69c0db51a8c.Size = New System.Drawing.Size(49, 17)
        Me.c6bd4ebc58085da38579eb69c0db51a8c.TabIndex = 199
        Me.c6bd4ebc58085da38579eb69c0db51a8c.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(1378)"
        Me.c6bd4ebc58085da38579eb69c0db51a8c.UseVisualStyleBackColor = True
        '
        'cbc1498c8f7b26d7fe1c107db0b07909b
        '
        Me.cbc1498c8f7b26d7fe1c107db0b07909b.Enabled = False
        Me.cbc1498c8f7b26d7fe1c107db0b07909b.FormattingEnabled = True
        Me.cbc1498c8f7b26d7fe1c107db0b07909b.Location = New System.Drawing.Point(32, 674)
        Me.cbc1498c8f7b26d7fe1c107db0b07909b.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20191)"
        Me.cbc1498c8f7b26d7fe1c107db0b07909b.Size = New System.Drawing.Size(131, 21)
        Me.cbc1498c8f7b26d7fe1c107db0b07909b.TabIndex = 202
        Me.cbc1498c8f7b26d7fe1c107db0b07909b.TabStop = False
        '
        'c5474235e37464779c48005a44251c027
        '
        Me.c5474235e37464779c48005a44251c027.FormattingEnabled = True
        Me.c5474235e37464779c48005a44251c027.Location = New System.Drawing.Point(241, 674)
        Me.c5474235e37464779c48005a44251c027.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20238)"
        Me.c5474235e37464779c48005a44251c027.Size = New System.Drawing.Size(120, 21)
        Me.c5474235e37464779c48005a44251c027.TabIndex = 200
        '
        'c6866bf35516bac7e55e44b8d4b1fd93f
        '
        Me.c6866bf35516bac7e55e44b8d4b1fd93f.Location = New System.Drawing.Point(397, 672)
        Me.c6866bf35516bac7e55e44b8d4b1fd93f.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20277)"
        Me.c6866bf35516bac7e55e44b8d4b1fd93f.Size = New System.Drawing.Size(111, 23)
        Me.c6866bf35516bac7e55e44b8d4b1fd93f.TabIndex = 201
        Me.c6866bf35516bac7e55e44b8d4b1fd93f.TabStop = False
        Me.c6866bf35516bac7e55e44b8d4b1fd93f.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20318)"
        Me.c6866bf35516bac7e55e44b8d4b1fd93f.UseVisualStyleBackColor = True
        '
        'ChangeAppset1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(659, 741)
        Me.Controls.Add(Me.cbc1498c8f7b26d7fe1c107db0b07909b)
        Me.Controls.Add(Me.c5474235e37464779c48005a44251c027)
        Me.Controls.Add(Me.c6866bf35516bac7e55e44b8d4b1fd93f)
        Me.Controls.Add(Me.c6bd4ebc58085da38579eb69c0db51a8c)
        Me.Controls.Add(Me.c776a36770c0ed5308585fa2aedd1001f)
        Me.Controls.Add(Me.c5b0d03b6122c07a0aaaaa60fd0b4bd0d)
        Me.Controls.Add(Me.c80d01b02bc27f47e643750f5fd681fd2)
        Me.Controls.Add(Me.ce2cbf85e70998e4caf7813201132388d)
        Me.Controls.Add(Me.cf3cd37c97c37189fd138debc3359599a)
        Me.Controls.Add(Me.c0da73b413675a30e42a88ed68829e0e4)
        Me.Controls.Add(Me.c9b002d53bab22234e289025d4fe95d29)
        Me.Controls.Add(Me.c44c481ba23ce99aea9fe25542c2cc99b)
        Me.Controls.Add(Me.c6562b6e2f490a8d2606b591f75c9ed02)
        Me.Controls.Add(Me.c94cf1147b437a602342c7a2050c76b01)
        Me.Controls.Add(Me.c2054bfd2b5280fa04ed00acfca5c41a5)
        Me.Controls.Add(Me.cdc4bab7e0736845c88959527e13b6481)
        Me.Controls.Add(Me.cf64cbfe1b29ffcbe457e194eef309936)
        Me.Controls.Add(Me.cbc7f677f180f0b8e5fd55776bd24f995)
        Me.Controls.Add(Me.cccd5bcda951c5eef6b8f7874b2c30f6e)
        Me.Controls.Add(Me.c10e0501960fa749691628b6bd4e48f66)
        Me.Controls.Add(Me.ca19980e2abd991fd5933165987a365d4)
        Me.Controls.Add(Me.cf9d2720b02d52d8cf518995de513d1b4)
        Me.Controls.Add(Me.cecfc578873db0b04faa5b6d996776aca)
        Me.Controls.Add(Me.c759dcf8041e8d33b63abce214cb598e1)
        Me.Controls.Add(Me.c86857ff6ffa9cc0f6b316885ebed104c)
        Me.Controls.Add(Me.cf9e5f58fffa2f8e95df24c96904b55bf)
        Me.Controls.Add(Me.c9a1de75350d7a9d785884332780c2fa6)
        Me.Controls.Add(Me.c15d632a90b59114cd8aae948e6965fd8)
        Me.Controls.Add(Me.ccc216b9c5b0da9113c2dfc59ea97220d)
        Me.Controls.Add(Me.ce39228919b8859f82773829579103981)
        Me.Controls.Add(Me.c134a37098cf0b84c845f0adf8440a824)
        Me.Controls.Add(Me.c04bc388a72dbb34a238af92ac3611143)
        Me.Controls.Add(Me.cc6ed2238a9eefd1ec9ad9d2def2f859d)
        Me.Controls.Add(Me.c330b837fb31a9b014d5d2e30ada3730c)
        Me.Controls.Add(Me.c9d5e761be0fa2e24bdebdc3e06244bc7)
        Me.Controls.Add(Me.c1d22f47001487e10acaa7eca67e8d712)
        Me.Controls.Add(Me.c42194e974569097780c975d1e7b919d0)
        Me.Controls.Add(Me.c5d0a04cb89c3f9e5faf5f7d0db5bd303)
        Me.Controls.Add(Me.c587fbd9b0dc5f4b45ce563ea55f3e90d)
        Me.Controls.Add(Me.cb73388729fea29980dbe0ac76de57e72)
        Me.Controls.Add(Me.c7ba5b3f97f09f10cc5d04077282719cc)
        Me.Controls.Add(Me.cd20f2692f9ba15c90a7c5934d3d9f1ef)
        Me.Controls.Add(Me.cf5c08f4319596016dc557a8a0ee01f70)
        Me.Controls.Add(Me.c0b53ac9721bab76b76993527242e59ea)
        Me.Controls.Add(Me.cd33f27eae336b4ecd523a72053730584)
        Me.Controls.Add(Me.c31ee811356f4e3d259357a10e10a0ca6)
        Me.Controls.Add(Me.c1b6339fe1e1dcea505486c95bf884b40)
        Me.Controls.Add(Me.cadad47f3eeee1e032c94df5c685c19e9)
        Me.Controls.Add(Me.c1ce22763c6158a4c1a24660f6a39247a)
        Me.Controls.Add(Me.c35870df49d8bae22aa249f947bc6f42d)
        Me.Controls.Add(Me.cea4e58b1a9e9ddfae527ef4fb4857ecb)
        Me.Controls.Add(Me.c27e8d5c772c8513edb8a76e27297ab56)
        Me.Controls.Add(Me.c1550d24e45a9d6e590540a423e92a85c)
        Me.Controls.Add(Me.c480ee2e3e0973efa363da41363e85383)
        Me.Controls.Add(Me.cac847303f86f4c4576c0e9bc3c109353)
        Me.Controls.Add(Me.c374cfacb0186b572eb8ad6882b5ad1b5)
        Me.Controls.Add(Me.c3901c9c7495cc9be810daa7cb79c4c53)
        Me.Controls.Add(Me.cf0fbe1df02cf95b4285f373ec757dac8)
        Me.Controls.Add(Me.cc479b2607544a0f8a40e6fddbf96d650)
        Me.Controls.Add(Me.c5818d86e8f6106eed1056913b8ae9180)
        Me.Controls.Add(Me.cb112852ae6deb58a4bd3422ed2474552)
        Me.Controls.Add(Me.c592aef440ea90a1c39d954bb23687ff0)
        Me.Controls.Add(Me.cc5e10589f66ed6755ecaeb91402edb19)
        Me.Controls.Add(Me.c9fe9d76bd3825963119f200c5c03a7bf)
        Me.Controls.Add(Me.ce7319f6614a7cc50076c3854b1fcf8fe)
        Me.Controls.Add(Me.cbdccb0d02866d56095151ba1ba040b8b)
        Me.Controls.Add(Me.c51f2a17ad8cf65057fa1480ee351a5cc)
        Me.Controls.Add(Me.ce32daf0bb19472d87f502710cd97ecd6)
        Me.Controls.Add(Me.c799cd1e9826a2d4bbc21b43409087afb)
        Me.Controls.Add(Me.c90bf206fea66f8e0c6b388c73ff282aa)
        Me.Controls.Add(Me.c9dca0be3567acb041cbfb29a1348b173)
        Me.Controls.Add(Me.c1aa50f49d1f45fccbceadfc24dd59de3)
        Me.Controls.Add(Me.cac1907dc54bdd54735c6633ee12006c9)
        Me.Controls.Add(Me.cd2958bc2c65410710a64708b57967864)
        Me.Controls.Add(Me.c2f28d08d4b1c48de8deef3b904438cd5)
        Me.Controls.Add(Me.c1db7583a47451a9c3bb3f26d1c4c9b9f)
        Me.Controls.Add(Me.ccc8f7d517fe4c6fe9575d37a99a768fc)
        Me.Controls.Add(Me.c2cc1368808130097c75d1df93a2f1e93)
        Me.Controls.Add(Me.ce7f8688108a321eba790ba20770ba975)
        Me.Controls.Add(Me.c15169b12af5e780474e8f0e98476cf1d)
        Me.Controls.Add(Me.ca78189b19afae78b3e2f3a2d5d9ab013)
        Me.Controls.Add(Me.c68c4bf71435d9d907dd1a8b155690dec)
        Me.Controls.Add(Me.c9fed8a3d00668bc9dc0d8f27a3d284f7)
        Me.Controls.Add(Me.c6ba90328ca600ee9cce7fca16c736beb)
        Me.Controls.Add(Me.c447d1e45994365b151646940682ead4a)
        Me.Controls.Add(Me.c6e3be7ea52d2227492fed401023caabe)
        Me.Controls.Add(Me.c272ab10782638c04032f921d244ab193)
        Me.Controls.Add(Me.c4d8b6df9db7ce995999cbf0c70f346cd)
        Me.Controls.Add(Me.c53e129a260943fa63faaafea82571a9f)
        Me.Controls.Add(Me.c77b898cb73e4b627e31065a1aaa36c82)
        Me.Controls.Add(Me.c3d0abf02cc7672faf86e08a275aa9895)
        Me.Controls.Add(Me.c132d4c1338c9782f02e8d61108f9702e)
        Me.Controls.Add(Me.c16124bc5a053afc17db48e315ce580d0)
        Me.Controls.Add(Me.cc6b302e5104cc90962a3ac65f66ec3f7)
        Me.Controls.Add(Me.ce3e36d0f162ee5b26d786a4fd7be645a)
        Me.Controls.Add(Me.c164a5eb0148932b0eb69f3f05ed6960a)
        Me.Controls.Add(Me.c42bcc80f34be623f5abee2bb352345d3)
        Me.Controls.Add(Me.cfe297edf7826a0c17a138373f36d183c)
        Me.Controls.Add(Me.c4555f274862d2df9adbfb1427e9283c7)
        Me.Controls.Add(Me.ca2d9f144b7eb8465f1a3707ebc0789de)
        Me.Controls.Add(Me.c1e705c2656a7defca48c39134c6418c6)
        Me.Controls.Add(Me.c6498c923d8699b767290b3586e7fd0a1)
        Me.Controls.Add(Me.c352a2fede608649f2f28fabc5c08f04f)
        Me.Controls.Add(Me.c783bb2723a7b209931458806698970ff)
        Me.Controls.Add(Me.c7d0e32bdc54e98e66bc621fa95372836)
        Me.Controls.Add(Me.cb0c2652487374a7be47611e71a846568)
        Me.Controls.Add(Me.c2e6d8356e86ca10ff3eabacb487182a9)
        Me.Controls.Add(Me.c5d4f96c039b5e68df357b94262729e2a)
        Me.Controls.Add(Me.c1b91efa84d2c7e3c92250f30c559e334)
        Me.Controls.Add(Me.ca69c3277b472433e7f6f993b76bd4d1a)
        Me.Controls.Add(Me.c3c66721e1002fc3fd0f16a502c06f16d)
        Me.Controls.Add(Me.cd956e416156e5505d7133f2c9c4f745d)
        Me.Controls.Add(Me.c7cde59be3a2991dcd8cf060094cd8d40)
        Me.Controls.Add(Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9)
        Me.Controls.Add(Me.c76d69d30bb91c03a0b0e2056e117f205)
        Me.Controls.Add(Me.caf1f120442d57f72ef00d58ee918fe00)
        Me.Controls.Add(Me.c9320938019d6f8b4b5f4892d44f1c7e7)
        Me.Controls.Add(Me.ca7ae672cf3468312dcd78694802f458e)
        Me.Controls.Add(Me.c7987e88b5e35104ee9350cb8a3791e47)
        Me.Controls.Add(Me.c517fbb93277a776b08831c71d831a83d)
        Me.Controls.Add(Me.c929e1221ed539bb6aa8b7841687dd07a)
        Me.Controls.Add(Me.c255df253025df2153c9d6d51a5257ae6)
        Me.Controls.Add(Me.c76c5375ebb67dab2d93364265c62724e)
        Me.Controls.Add(Me.c246e1d7bd1dd3b6825af175b79d59562)
        Me.Controls.Add(Me.cd93de16f9f80e4272193733e7d7886ee)
        Me.Controls.Add(Me.c1e5ac52236a2581bb463122e4e682a61)
        Me.Controls.Add(Me.cb2e86ac16b100eb72e8854152571a100)
        Me.Controls.Add(Me.cc60e56d39e18f0b55a2df7ff1b6131bf)
        Me.Controls.Add(Me.cb95648e6d2f56be6c81a7a5d2cfbde7f)
        Me.Icon = CType(resources.GetObject("cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(2243)"), System.Drawing.Icon)
        Me.Name = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(20353)"
        Me.Text = "cc5874d6bf4e575cf4e7709e0d8982e80.cb272f8a9717eb013b303d6ee9d108882(2264)"
        CType(Me.caf1f120442d57f72ef00d58ee918fe00, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c76d69d30bb91c03a0b0e2056e117f205, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c7cde59be3a2991dcd8cf060094cd8d40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c6ef454ee8b6bc6b9b33bc4942bf71bb9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ca69c3277b472433e7f6f993b76bd4d1a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c3c66721e1002fc3fd0f16a502c06f16d, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c783bb2723a7b209931458806698970ff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c7d0e32bdc54e98e66bc621fa95372836, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cb2e86ac16b100eb72e8854152571a100.ResumeLayout(False)
        Me.cb2e86ac16b100eb72e8854152571a100.PerformLayout()
        CType(Me.c374cfacb0186b572eb8ad6882b5ad1b5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb95648e6d2f56be6c81a7a5d2cfbde7f, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
