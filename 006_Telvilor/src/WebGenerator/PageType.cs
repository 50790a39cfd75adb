/*
 * Numbers each kind of generated page or file, with explicit values so that a member's number does
 * not depend on its position.
 */
namespace Telvilor.WebGenerator
{
    public enum PageType
    {
        DeviceListPage = 0,
        MasterDevicePage = 1,
        SlaveDevicePage = 2,
        UserDevicePage = 3,
        MacrosPage = 4,
        SettingsPage = 5,
        AppletFrame = 6,
        LoginPage = 7,
        IndexPage = 8,
        EthernetConfigFile = 9,
        SchedulerWeekPage = 10,
        SchedulerMonthPage = 11
    }
}
