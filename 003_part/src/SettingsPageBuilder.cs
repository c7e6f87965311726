using System.Windows.Forms;
using Interfaces;

internal static class SettingsPageBuilder
{
	public static ModulePage[] BuildPages(BuildProgress progress)
	{
		progress.a = 20;
		Diagnostics2.b(false);
		Startup.f();
		string text = Localizer.a("뵛ᄒ", 1);
		ModuleEntry[] array = new ModuleEntry[2];
		array[0] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new NavigatorContent() }), Localizer.a("춻ﰅ줯", 2), Localizer.a("跰폃첲僶", 7), Localizer.a("䷿䢐樟㣓", 4), false);
		array[1] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new ProfileDetailsPanel(MainForm.Data) }), Localizer.a("陡猱", 1), Localizer.a("跰폃첲僶", 4), Localizer.a("춻ﰅ줯", 2), false);
		ModulePage page1 = new ModulePage(text, array);
		progress.a = 40;
		string text2 = Localizer.a("뵛ᄒ", 1);
		ModuleEntry[] array2 = new ModuleEntry[8];
		array2[0] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new ub() }), Localizer.a("죧쁯嘿悶", 3), Localizer.a("跰폃첲僶", 4), Localizer.a("陡猱", 1), false);
		array2[1] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new ReportView(MainForm.Data) }), Localizer.a("몜銐", 6), Localizer.a("◨彈晉竇", 8), Localizer.a("녓㮮㘈", 5), false);
		array2[2] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new tc() }), typeof(tc), Localizer.a("陡猱", 1), Localizer.a("陡猱", 1), Localizer.a("跰폃첲僶", 4), false);
		array2[3] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new tb() }), typeof(tb), Localizer.a("춉㶇", 7), Localizer.a("⛚躶㵐", 0), Localizer.a("屷聂", 2), true);
		array2[4] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new s6() }), Localizer.a("죧쁯嘿悶", 3), Localizer.a("◨彈晉竇", 8), Localizer.a("跰폃첲僶", 4), false);
		array2[5] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new ViewContent() }), typeof(ViewContent), Localizer.a("죧쁯嘿悶", 3), Localizer.a("죧쁯嘿悶", 3), Localizer.a("跰폃첲僶", 4), true);
		array2[6] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new r8() }), typeof(r8), Localizer.a("몜銐", 6), Localizer.a("녓㮮㘈", 5), Localizer.a("녓㮮㘈", 5), true);
		array2[7] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new PageDetailsControl(MainForm.Data, 0) }), typeof(DetailView), Localizer.a("넃", 8), Localizer.a("屷聂", 2), Localizer.a("陡猱", 1), true);
		ModulePage page2 = new ModulePage(text2, array2);
		progress.a = 60;
		if (AppPaths.__n5feceb66ffc86f38d952786c)
		{
			Diagnostics2.b(false);
		}
		progress.a = 80;
		string text3 = Localizer.a("⻀ⶃ", 0);
		ModuleEntry[] array3 = new ModuleEntry[4];
		ModuleContent[] groups = new ModuleContent[4]
		{
			new ControlGroup(Localizer.a("ﱈ䳵刵味", 5), new Control[] { TweakerAdapter.a((IBooleanTweaker)new lo()), TweakerAdapter.a((IBooleanTweaker)new ly()), TweakerAdapter.a((IBooleanTweaker)new l5()), TweakerAdapter.a((IBooleanTweaker)new ls()), TweakerAdapter.a((IBooleanTweaker)new lp()), TweakerAdapter.a((IBooleanTweaker)new lv()), TweakerAdapter.a((IBooleanTweaker)new lq()), TweakerAdapter.a((IProgramsLauncher)new l1(), 150) }),
			new ControlGroup(Localizer.a("ﱈ䳵刵味", 5), new Control[] { TweakerAdapter.a((IBooleanTweaker)new l0()), TweakerAdapter.a((IBooleanTweaker)new lx()), TweakerAdapter.a((IBooleanTweaker)new l3()), TweakerAdapter.a((IBooleanTweaker)new lw()), TweakerAdapter.a((IBooleanTweaker)new l2()), TweakerAdapter.a((IBooleanTweaker)new l4()), TweakerAdapter.a((IBooleanTweaker)new lm()) }),
			null,
			null
		};
		string text4 = Localizer.a("빠䅌", 2);
		Control[] array4 = new Control[4];
		array4[0] = TweakerAdapter.a((IIntervalSelecter)new lz(), 155);
		array4[1] = TweakerAdapter.a((IIntervalSelecter)new ln(), 155);
		array4[2] = TweakerAdapter.a((IIntervalSelecter)new lu(), 155);
		array4[3] = TweakerAdapter.a((IIntervalSelecter)new lt(), 155);
		groups[2] = new ControlGroup(155, text4, array4);
		string text5 = Localizer.a("陬媠婇", 3);
		Control[] array5 = new Control[5];
		array5[0] = TweakerAdapter.a((ISelectTweaker)new m2());
		array5[1] = TweakerAdapter.a((IBooleanTweaker)new m6());
		array5[2] = TweakerAdapter.a((IUpDownSelector)new m4());
		array5[3] = TweakerAdapter.a((IBooleanTweaker)new m8());
		array5[4] = TweakerAdapter.a((IBooleanTweaker)new m3());
		groups[3] = new ControlGroup(text5, array5);
		array3[0] = new ModuleEntry(new ContentGroup(groups), Localizer.a("陬媠婇", 3), Localizer.a("Ⱗ牢", 0), Localizer.a("陬媠婇", 3), true);
		ModuleContent[] groups2 = new ModuleContent[4]
		{
			new ControlGroup(Localizer.a("ﱈ䳵刵味", 5), new Control[] { TweakerAdapter.a((IBooleanTweaker)new mp()), TweakerAdapter.a((IBooleanTweaker)new mb()), TweakerAdapter.a((IBooleanTweaker)new mt()), TweakerAdapter.a((IBooleanTweaker)new ml()), TweakerAdapter.a((IBooleanTweaker)new mx()), TweakerAdapter.a((IBooleanTweaker)new mc()), TweakerAdapter.a((IBooleanTweaker)new mo()), TweakerAdapter.a((IBooleanTweaker)new mg()), TweakerAdapter.a((IBooleanTweaker)new mi()), TweakerAdapter.a((IBooleanTweaker)new l7()) }),
			null,
			null,
			null
		};
		string text6 = Localizer.a("陬媠婇", 3);
		Control[] array6 = new Control[4];
		array6[0] = TweakerAdapter.a((IBooleanTweaker)new mh());
		array6[1] = TweakerAdapter.a((IBooleanTweaker)new mq());
		array6[2] = TweakerAdapter.a((IBooleanTweaker)new l9());
		array6[3] = TweakerAdapter.a((IBooleanTweaker)new mf());
		groups2[1] = new ControlGroup(text6, array6);
		string text7 = Localizer.a("僔ṏ[", 6);
		Control[] array7 = new Control[10];
		array7[0] = TweakerAdapter.a((IBooleanTweaker)new l8());
		array7[1] = TweakerAdapter.a((IBooleanTweaker)new ma());
		array7[2] = TweakerAdapter.a((IBooleanTweaker)new mj());
		array7[3] = TweakerAdapter.a((IBooleanTweaker)new mk());
		array7[4] = TweakerAdapter.a((IBooleanTweaker)new ms());
		array7[5] = TweakerAdapter.a((IBooleanTweaker)new mn());
		array7[6] = TweakerAdapter.a((IBooleanTweaker)new mm());
		array7[7] = TweakerAdapter.a((IBooleanTweaker)new mr());
		array7[8] = TweakerAdapter.a((IBooleanTweaker)new me());
		array7[9] = TweakerAdapter.a((IBooleanTweaker)new md());
		groups2[2] = new ControlGroup(text7, array7);
		string text8 = Localizer.a("障奬", 2);
		Control[] array8 = new Control[3];
		array8[0] = TweakerAdapter.a((IBooleanTweaker)new mv());
		array8[1] = TweakerAdapter.a((IBooleanTweaker)new mw());
		array8[2] = TweakerAdapter.a((IBooleanTweaker)new mu());
		groups2[3] = new ControlGroup(text8, array8);
		array3[1] = new ModuleEntry(new ContentGroup(groups2), Localizer.a("䘳ⰵ", 7), Localizer.a("⏝私", 5), Localizer.a("障奬", 2), true);
		ModuleContent[] groups3 = new ModuleContent[2]
		{
			new ControlGroup(Localizer.a("ﱈ䳵刵味", 0), new Control[] { TweakerAdapter.a((IBooleanTweaker)new kl()), TweakerAdapter.a((IBooleanTweaker)new kn()), TweakerAdapter.a((IBooleanTweaker)new kp()), TweakerAdapter.a((IBooleanTweaker)new kr()), TweakerAdapter.a((IBooleanTweaker)new ks()), TweakerAdapter.a((IBooleanTweaker)new kv()), TweakerAdapter.a((IBooleanTweaker)new kw()), TweakerAdapter.a((IBooleanTweaker)new kx()), TweakerAdapter.a((IBooleanTweaker)new j9()), TweakerAdapter.a((IBooleanTweaker)new ka()), TweakerAdapter.a((IBooleanTweaker)new kb()), TweakerAdapter.a((IUpDownSelector)new kc()), TweakerAdapter.a((IBooleanTweaker)new kh()), TweakerAdapter.a((IBooleanTweaker)new kk()), TweakerAdapter.a((IBooleanTweaker)new ke()), TweakerAdapter.a((IBooleanTweaker)new km()), TweakerAdapter.a((IBooleanTweaker)new kf()), TweakerAdapter.a((IBooleanTweaker)new kg()), TweakerAdapter.a((IUpDownSelector)new ko()), TweakerAdapter.a((IUpDownBooleanComponent)new kq()), TweakerAdapter.a((IUpDownBooleanComponent)new kt()), TweakerAdapter.a((IBooleanTweaker)new ku()), TweakerAdapter.a((ISelectBooleanComponent)new ky()), TweakerAdapter.a((ISelectBooleanComponent)new kz()), TweakerAdapter.a((IUpDownBooleanComponent)new k1()), TweakerAdapter.a((IUpDownSelector)new k2()), TweakerAdapter.a((IBooleanTweaker)new k3()) }),
			new ControlGroup(Localizer.a("ﱈ䳵刵味", 0), new Control[] { TweakerAdapter.a((IBooleanTweaker)new k5()), TweakerAdapter.a((IBooleanTweaker)new k6()), TweakerAdapter.a((IBooleanTweaker)new k7()), TweakerAdapter.a((IBooleanTweaker)new k8()), TweakerAdapter.a((IBooleanTweaker)new k9()), TweakerAdapter.a((IBooleanTweaker)new la()), TweakerAdapter.a((IBooleanTweaker)new lb()), TweakerAdapter.a((IBooleanTweaker)new lc()), TweakerAdapter.a((IBooleanTweaker)new le()), TweakerAdapter.a((IBooleanTweaker)new lf()), TweakerAdapter.a((IBooleanTweaker)new lg()), TweakerAdapter.a((IBooleanTweaker)new lh()), TweakerAdapter.a((IBooleanTweaker)new li()), TweakerAdapter.a((IBooleanTweaker)new lj()), TweakerAdapter.a((IBooleanTweaker)new lk()), TweakerAdapter.a((IBooleanTweaker)new ll()) })
		};
		array3[2] = new ModuleEntry(new ContentGroup(groups3), Localizer.a("⻀ⶃ", 0), Localizer.a("Ⱗ牢", 5), Localizer.a("생峓", 6), true);
		array3[3] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new Q6() }), Localizer.a("듥䪔湡", 4), Localizer.a("Ⱗ牢", 5), Localizer.a("ウ佡", 8), false);
		ModulePage page3 = new ModulePage(text3, array3);
		progress.a = 90;
		string text9 = Localizer.a("陡猱", 1);
		ModuleEntry[] array9 = new ModuleEntry[3];
		array9[0] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new tf() }), Localizer.a("몜銐", 6), Localizer.a("춻ﰅ줯", 4), "", false);
		ModuleContent[] groups4 = new ModuleContent[2]
		{
			new ControlGroup(Localizer.a("陡猱", 1), TweakerAdapter.a(n1.a())),
			new ControlGroup(Localizer.a("녓㮮㘈", 5), TweakerAdapter.a(n1.e()))
		};
		array9[1] = new ModuleEntry(new ContentGroup(groups4), Localizer.a("춉㶇", 7), Localizer.a("녓㮮㘈", 5), "", false);
		ModuleContent[] groups5 = new ModuleContent[3]
		{
			new ControlGroup(Localizer.a("䒴⎨映襂", 5), TweakerAdapter.a(n1.c())),
			new ControlGroup(Localizer.a("", 3), TweakerAdapter.a(n1.d())),
			new ControlGroup(Localizer.a("", 2), TweakerAdapter.a(n1.b()))
		};
		array9[2] = new ModuleEntry(new ContentGroup(groups5), Localizer.a("", 0), Localizer.a("", 6), "", true);
		ModulePage page4 = new ModulePage(text9, array9);
		progress.a = 95;
		string text11 = Localizer.a("〿좃", 6);
		ModuleEntry[] array11 = new ModuleEntry[3];
		ModuleContent[] groups6 = new ModuleContent[2]
		{
			new ControlGroup(Localizer.a("陡猱", 1), new Control[] { TweakerAdapter.a((ISelectTweaker)new ne()) }),
			new ControlGroup(Localizer.a("〿좃", 6), new Control[] { TweakerAdapter.a((ISelectTweaker)new nf()) })
		};
		array11[0] = new ModuleEntry(new ContentGroup(groups6), Localizer.a("녓㮮㘈", 5), Localizer.a("녓㮮㘈", 5), "", false);
		ModuleContent[] groups7 = new ModuleContent[2]
		{
			new ControlGroup(Localizer.a("똘∝裐澆妱", 8), new Control[] { TweakerAdapter.a((IBooleanTweaker)new nl()), TweakerAdapter.a((IBooleanTweaker)new nm()), TweakerAdapter.a((IBooleanTweaker)new nn()), TweakerAdapter.a((IBooleanTweaker)new no()), TweakerAdapter.a((IBooleanTweaker)new np()), TweakerAdapter.a((IBooleanTweaker)new nk()) }),
			new ControlGroup(Localizer.a("障奬", 2), new Control[] { TweakerAdapter.a((IBooleanTweaker)new ng()), TweakerAdapter.a((IIntervalSelecter)new nh(), 200), TweakerAdapter.a((IIntervalSelecter)new ni(), 200), TweakerAdapter.a((IIntervalSelecter)new nj(), 200) })
		};
		array11[1] = new ModuleEntry(new ContentGroup(groups7), Localizer.a("障奬", 2), Localizer.a("녓㮮㘈", 4), "", false);
		ModuleContent[] groups8 = new ModuleContent[2]
		{
			new ControlGroup(Localizer.a("〿좃", 6), 2, new Control[] { TweakerAdapter.a((IBooleanTweaker)new na()), TweakerAdapter.a((IBooleanTweaker)new nb()), TweakerAdapter.a((IBooleanTweaker)new nc()) }),
			new ControlGroup(Localizer.a("障奬", 2), new Control[] { TweakerAdapter.a((ISelectTweaker)new nd()), TweakerAdapter.a((IProgramsLauncher)new l1(), 150) })
		};
		array11[2] = new ModuleEntry(new ContentGroup(groups8), Localizer.a("障奬", 5), Localizer.a("輶㢗ꌛ", 5), "", false);
		ModulePage page5 = new ModulePage(text11, array11);
		progress.a = 97;
		string text12 = Localizer.a("μ⺗狗먰", 4);
		ModuleEntry[] array12 = new ModuleEntry[2];
		ModuleContent[] groups10 = new ModuleContent[4]
		{
			new ControlGroup(Localizer.a("生Ḗ", 5), new Control[] { new s3(), TweakerAdapter.a((IBooleanTweaker)new lr()) }),
			new ControlGroup(Localizer.a("陬媠婇", 3), new Control[] { TweakerAdapter.a((IBooleanTweaker)new bt()), TweakerAdapter.a((IBooleanTweaker)new bu()), TweakerAdapter.a((IBooleanTweaker)new bv()), TweakerAdapter.a((IBooleanTweaker)new bw()), TweakerAdapter.a((IBooleanTweaker)new bx()), TweakerAdapter.a((IBooleanTweaker)new by()), TweakerAdapter.a((IBooleanTweaker)new bz()), TweakerAdapter.a((IBooleanTweaker)new b0()), TweakerAdapter.a((IBooleanTweaker)new b1()) }),
			new ControlGroup(Localizer.a("줄헲丟", 5), new Control[] { TweakerAdapter.a((IBooleanTweaker)new b2()), TweakerAdapter.a((IBooleanTweaker)new b3()), TweakerAdapter.a((IBooleanTweaker)new b4()), TweakerAdapter.a((IBooleanTweaker)new b5()), TweakerAdapter.a((IBooleanTweaker)new b6()), TweakerAdapter.a((IBooleanTweaker)new b7()) }),
			new ControlGroup(Localizer.a("陬媠婇", 3), new Control[] { TweakerAdapter.a((IBooleanTweaker)new m5()), TweakerAdapter.a((IBooleanTweaker)new m7()) })
		};
		array12[0] = new ModuleEntry(new ContentGroup(groups10), Localizer.a("⮦㭿䃣塷", 4), Localizer.a("㼬铰", 8), "", false);
		array12[1] = new ModuleEntry(new ContentGroup(new ModuleContent[] { new tq() }), Localizer.a("㼬铰", 8), Localizer.a("輶㢗ꌛ", 7), "", true);
		ModulePage page6 = new ModulePage(text12, array12);
		progress.a = 100;
		ModulePage[] array13 = new ModulePage[6];
		array13[0] = page1;
		array13[1] = page2;
		array13[2] = page3;
		array13[3] = page4;
		array13[4] = page5;
		array13[5] = page6;
		return array13;
	}
}
