// BooleanTweaker (007) is SettingTweaker (004).
global using BooleanTweaker = SettingTweaker;
